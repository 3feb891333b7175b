#region

using System;
using System.Data;
using System.Data.SqlClient;
using IxneRex.Datasets.Standard;

#endregion

namespace IxneRex
{
    /// <summary>
    /// Data access for the PortalPayAdditionDeduction table through stored procedures. Methods
    /// without connection arguments each open and close their own connection. A false result means
    /// no row was found or affected. Database and other errors are rethrown to the caller rather
    /// than turned into false.
    /// </summary>
    public class clsDALPortalPayAdditionDeduction
    {
        #region Select Methods

        /// <summary>
        /// This method selects a specific PortalPayAdditionDeduction.
        /// </summary>
        /// <param name="vintPK">An integer containing the PK.</param>
        /// <returns>True or False</returns>
        public bool SelectRow(Int32 vintPK, ref dstPortalPayAdditionDeduction.tblPortalPayAdditionDeductionDataTable rdtPortalPayAdditionDeduction)
        {
            bool blnFound = true;
            string strProcName = "";
            string strConnectionString = "";

            try
            {
                //Get the connection string
                clsConnection objcnn = new clsConnection();
                // The flag starts from what GetConnectionString reports. Later steps only ever set
                // it to false, so a true result needs both this call and the row check below to
                // pass.
                blnFound = objcnn.GetConnectionString(ref strConnectionString);

                //Set up the connection and command objects
                using (SqlConnection objConnection = new SqlConnection(strConnectionString))
                {
                SqlCommand objCommand = new SqlCommand();
                // With CommandType.StoredProcedure the CommandText is taken as a procedure name,
                // not SQL text.
                objCommand.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelect1PortalPayAdditionDeduction";
                objCommand.CommandText = strProcName;

                //Add the parameters for the SelectCommand.
                objCommand.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                objCommand.Connection = objConnection;

                // Execute the command
                objConnection.Open();
                // DataTable.Load adds to whatever the table already holds. With its default
                // options it merges rows whose primary key matches. The count check below looks at
                // the whole table, so a table passed in with rows gives true even when the
                // procedure found nothing.
                rdtPortalPayAdditionDeduction.Load(objCommand.ExecuteReader());

                //Check to see if the row was actually found.
                if (rdtPortalPayAdditionDeduction.Rows.Count == 0)
                {
                    blnFound = false;
                }

                //Close the connection.
                objConnection.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException exSQL)
            {
                blnFound = false;
                // The caller gets the exception, not a false result; the flag set just above is
                // never returned.
                throw exSQL;
            }
            catch (System.Exception ex)
            {
                blnFound = false;
                throw ex;
            }

            // Reached only when no exception was thrown.
            return blnFound;
        }

        /// <summary>
        /// This method selects all rows in the PortalPayAdditionDeduction.
        /// </summary>
        /// <param name="rdtPortalPayAdditionDeduction">A pass by reference dataset to contain the rows.</param>
        /// <returns>True or False</returns>
        public bool SelectRows(ref dstPortalPayAdditionDeduction.tblPortalPayAdditionDeductionDataTable rdtPortalPayAdditionDeduction)
        {
            bool blnFound = true;
            string strProcName = "";
            string strConnectionString = "";

            try
            {
                //Get the connection string
                clsConnection objcnn = new clsConnection();
                blnFound = objcnn.GetConnectionString(ref strConnectionString);

                //Set up the connection and command objects
                using (SqlConnection objConnection = new SqlConnection(strConnectionString))
                {
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelectAllPortalPayAdditionDeduction";
                objCommand.CommandText = strProcName;
                objCommand.Connection = objConnection;

                // Execute the command
                objConnection.Open();
                rdtPortalPayAdditionDeduction.Load(objCommand.ExecuteReader());

                //Check to see if the row was actually found.
                if (rdtPortalPayAdditionDeduction.Rows.Count == 0)
                {
                    // False here means the table is still empty after loading, not an error.
                    blnFound = false;
                }

                //Close the connection.
                objConnection.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException exSQL)
            {
                blnFound = false;
                throw exSQL;
            }
            catch (System.Exception ex)
            {
                blnFound = false;
                throw ex;
            }

            return blnFound;
        }

        #endregion
		#region Delete Methods

        /// <summary>
        /// This method deletes a specific PortalPayAdditionDeduction.
        /// </summary>
        /// <param name="vintPK">An integer containing the PK.</param>
        /// <returns>True or False</returns>
        public bool DeleteRow(Int32 vintPK)
        {
            bool blnSuccess = true;
            string strProcName = "";
            string strConnectionString = "";
            Int32 intRecordAffected = 0;

            try
            {
                //Get the connection string
                clsConnection objcnn = new clsConnection();
                blnSuccess = objcnn.GetConnectionString(ref strConnectionString);

                //Set up the connection and command objects
                using (SqlConnection objConnection = new SqlConnection(strConnectionString))
                {
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.StoredProcedure;
                strProcName = "spDelete1PortalPayAdditionDeduction";
                objCommand.CommandText = strProcName;

                //Add the Parameters
                objCommand.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                objCommand.Connection = objConnection;

                // Execute the command
                objConnection.Open();
                // ExecuteNonQuery reports -1 when the procedure turns row counts off. That is not
                // zero, so it reads as success; only an exact zero gives false.
                intRecordAffected = objCommand.ExecuteNonQuery();

                //Check to see if the row was actually deleted.
                if (intRecordAffected == 0)
                {
                    blnSuccess = false;
                }

                //Close the connection.
                objConnection.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException exSQL)
            {
                blnSuccess = false;
                throw exSQL;
            }
            catch (System.Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }
        /// <summary>
        /// This method deletes all the rows from the PortalPayAdditionDeduction table.
        /// </summary>
        /// <returns>True or False</returns>
        public bool DeleteRows()
        {
            bool blnSuccess = true;
            string strProcName = "";
            string strConnectionString = "";
            Int32 intRecordsAffected = 0;

            try
            {
                //Get the connection string
                clsConnection objcnn = new clsConnection();
                blnSuccess = objcnn.GetConnectionString(ref strConnectionString);

                //Set up the connection and command objects
                using (SqlConnection objConnection = new SqlConnection(strConnectionString))
                {
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.StoredProcedure;
                strProcName = "spDeleteAllPortalPayAdditionDeduction";
                objCommand.CommandText = strProcName;
                objCommand.Connection = objConnection;

                // Execute the command
                objConnection.Open();
                // An already empty table deletes nothing and so returns false, the same as a
                // delete that matched nothing.
                intRecordsAffected = objCommand.ExecuteNonQuery();

                //Check to see if the row was actually deleted.
                if (intRecordsAffected == 0)
                {
                    blnSuccess = false;
                }

                //Close the connection.
                objConnection.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException exSQL)
            {
                blnSuccess = false;
                throw exSQL;
            }
            catch (System.Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }
        #endregion
		#region Insert Methods

        /// <summary>
        /// This method inserts a row into the PortalPayAdditionDeduction, based upon the
        /// data passed to the method.
        /// </summary>
        /// <param name="vdrPortalPayAdditionDeduction">A dataset row containing the values to be inserted.</param>
        /// <param name="rintPKRowJustInserted">An integer containing the PK of the row just inserted.</param>
        /// <returns>True or False</returns>
        public bool InsertRow(dstPortalPayAdditionDeduction.tblPortalPayAdditionDeductionRow vdrPortalPayAdditionDeduction, ref Int32 rintPKRowJustInserted)
        {
            bool blnSuccess = true;
            string strProcName = "";
            string strConnectionString = "";
            clsDALPortalPayAdditionDeductionParameter objParameters = new clsDALPortalPayAdditionDeductionParameter();

            try
            {
                //Get the connection string
                clsConnection objcnn = new clsConnection();
                blnSuccess = objcnn.GetConnectionString(ref strConnectionString);

                //Set up the connection and command objects
                using (SqlConnection objConnection = new SqlConnection(strConnectionString))
                {
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.StoredProcedure;
                strProcName = "spInsertPortalPayAdditionDeduction";
                objCommand.CommandText = strProcName;

                //Add the parameters for the InsertCommand.
                //Set the parameter values from the parameter dataset.
                objParameters.SetParameter(ref objCommand, vdrPortalPayAdditionDeduction, clsEnum.enmSQLOperation.Insert);
                objCommand.Connection = objConnection;

                // Execute the command
                objConnection.Open();
                // The procedure must return the new key as an int in the first column of its first
                // row. The cast unboxes, so no result row (null), DBNull, or a decimal or bigint
                // value throws here instead of giving false.
                rintPKRowJustInserted = (int)objCommand.ExecuteScalar();

                //Close the connections
                objConnection.Close();
                }

            }
            catch (System.Data.SqlClient.SqlException exSQL)
            {
                blnSuccess = false;
                throw exSQL;
            }
            catch (System.Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            // True whenever no exception occurred; inserts have no row-count check.
            return blnSuccess;
        }
        /// <summary>
        /// Transactional overload. rcnn must already be open and rtrn begun on it. This method
        /// never opens, closes, commits or rolls back, so the caller owns both and decides the
        /// outcome. Neither ref argument is reassigned here.
        /// </summary>
        public bool InsertRow(dstPortalPayAdditionDeduction.tblPortalPayAdditionDeductionRow vdrPortalPayAdditionDeduction, ref Int32 rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string strProcName = "";
            clsDALPortalPayAdditionDeductionParameter objParameters = new clsDALPortalPayAdditionDeductionParameter();

            try
            {
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.StoredProcedure;
                strProcName = "spInsertPortalPayAdditionDeduction";
                objCommand.CommandText = strProcName;

                //Add the parameters for the InsertCommand.
                //Set the parameter values from the parameter dataset.
                objParameters.SetParameter(ref objCommand, vdrPortalPayAdditionDeduction, clsEnum.enmSQLOperation.Insert);
                objCommand.Connection = rcnn;
                // The command has to carry rtrn. SqlClient refuses to run a command on a
                // connection with a pending local transaction unless the command is enlisted in
                // it, and rtrn must have been begun on rcnn.
                objCommand.Transaction = rtrn;

                // Execute the command
                rintPKRowJustInserted = (int)objCommand.ExecuteScalar();
            }
            catch (SqlException exSQL)
            {
                blnSuccess = false;
                throw exSQL;
            }
            catch (System.Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }
        #endregion
		#region Update Methods
        
        /// <summary>
        /// This method updates a specific PortalPayAdditionDeduction.  
        /// </summary>
        /// <param name="vdrPortalPayAdditionDeduction">A typed PortalPayAdditionDeduction datarow.</param>
        /// <returns>True or False</returns>
        public bool UpdateRow(dstPortalPayAdditionDeduction.tblPortalPayAdditionDeductionRow vdrPortalPayAdditionDeduction)
        {
            bool blnSuccess = true;
            string strProcName = "";
            string strConnectionString = "";
            Int32 intRecordAffected = 0;
            clsDALPortalPayAdditionDeductionParameter objParameters = new clsDALPortalPayAdditionDeductionParameter();

            try
            {
                //Get the connection string
                clsConnection objcnn = new clsConnection();
                blnSuccess = objcnn.GetConnectionString(ref strConnectionString);

                //Set up the connection and command objects
                using (SqlConnection objConnection = new SqlConnection(strConnectionString))
                {
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.StoredProcedure;
                strProcName = "spUpdatePortalPayAdditionDeduction";
                objCommand.CommandText = strProcName;

                //Add the parameters for the Updatecommand.
                //Set the parameter values from the parameter dataset.
                objParameters.SetParameter(ref objCommand, vdrPortalPayAdditionDeduction, clsEnum.enmSQLOperation.Update);
                objCommand.Connection = objConnection;

                // Execute the command
                objConnection.Open();
                intRecordAffected = objCommand.ExecuteNonQuery();

                //Check to see if the row was actually updated.
                if (intRecordAffected == 0)
                {
                    // Zero affected rows returns false rather than throwing. Callers must check
                    // the result to know the update took effect.
                    blnSuccess = false;
                }

                //Close the connection.
                objConnection.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException exSQL)
            {
                blnSuccess = false;
                throw exSQL;
            }
            catch (System.Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Transactional overload. rcnn must be open with rtrn begun on it, and the caller commits
        /// or rolls back. A false result from zero affected rows leaves the transaction as it is.
        /// </summary>
        public bool UpdateRow(dstPortalPayAdditionDeduction.tblPortalPayAdditionDeductionRow vdrPortalPayAdditionDeduction, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccess = true;
            string strProcName = "";
            int intRecordAffected = 0;
            clsDALPortalPayAdditionDeductionParameter objParameters = new clsDALPortalPayAdditionDeductionParameter();

            try
            {
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.StoredProcedure;
                strProcName = "spUpdatePortalPayAdditionDeduction";
                objCommand.CommandText = strProcName;

                //Add the parameters for the Updatecommand.
                //Set the parameter values from the parameter dataset.
                objParameters.SetParameter(ref objCommand, vdrPortalPayAdditionDeduction, clsEnum.enmSQLOperation.Update);
                objCommand.Connection = rcnn;
                // Same enlistment rule as the insert overload: without it the command cannot run
                // on rcnn while rtrn is pending.
                objCommand.Transaction = rtrn;

                // Execute the command
                intRecordAffected = objCommand.ExecuteNonQuery();

                //Check to see if the row was actually updated.
                if (intRecordAffected == 0)
                {
                    blnSuccess = false;
                }
            }
            catch (SqlException)
            {
                blnSuccess = false;
                // A bare throw keeps the original stack trace.
                throw;
            }
            catch (System.Exception)
            {
                blnSuccess = false;
                throw;
            }
            return blnSuccess;
        }       
        #endregion

        #region - Select Foreign Key -

        /// <summary>
        /// Loads every row attached to the pay vintFK into the caller's table. Gives false when the
        /// table is still empty afterwards.
        /// </summary>
        public bool SelectByFKPay(Int32 vintFK, ref dstPortalPayAdditionDeduction.tblPortalPayAdditionDeductionDataTable rdtPortalPayAdditionDeduction)
        {
            bool blnSuccess = true;
            string strProcName = "";
            string strConnectionString = "";

            try
            {
                //Get the connection string
                clsConnection objcnn = new clsConnection();
                blnSuccess = objcnn.GetConnectionString(ref strConnectionString);

                //Set up the connection and command objects
                using (SqlConnection objConnection = new SqlConnection(strConnectionString))
                {
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelectByFKForPortalPayAdditionDeductionByPay";
                objCommand.CommandText = strProcName;

                //Add the parameters for the SelectCommand.
                objCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                objCommand.Connection = objConnection;

                //Execute the command.
                objConnection.Open();
                rdtPortalPayAdditionDeduction.Load(objCommand.ExecuteReader());

                //Check to see if the row was actually found.
                if (rdtPortalPayAdditionDeduction.Rows.Count == 0)
                {
                    blnSuccess = false;
                }

                //Close the connection.
                objConnection.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException exSQL)
            {
                blnSuccess = false;
                throw exSQL;
            }
            catch (System.Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }

        public bool SelectByWFKPay(Int32 vintWFK, ref dstPortalPayAdditionDeduction.tblPortalPayAdditionDeductionDataTable rdtPortalPayAdditionDeduction)
        {
            bool blnSuccess = true;
            string strProcName = "";
            string strConnectionString = "";

            try
            {
                //Get the connection string
                clsConnection objcnn = new clsConnection();
                blnSuccess = objcnn.GetConnectionString(ref strConnectionString);

                //Set up the connection and command objects
                using (SqlConnection objConnection = new SqlConnection(strConnectionString))
                {
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelectByWFKForPortalPayAdditionDeductionByPortalPay";
                objCommand.CommandText = strProcName;

                //Add the parameters for the SelectCommand.
                objCommand.Parameters.Add("@lngWFK", SqlDbType.Int).Value = vintWFK;
                objCommand.Connection = objConnection;

                //Execute the command.
                objConnection.Open();
                rdtPortalPayAdditionDeduction.Load(objCommand.ExecuteReader());

                //Check to see if the row was actually found.
                if (rdtPortalPayAdditionDeduction.Rows.Count == 0)
                {
                    blnSuccess = false;
                }

                //Close the connection.
                objConnection.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException exSQL)
            {
                blnSuccess = false;
                throw exSQL;
            }
            catch (System.Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Loads every row for the addition/deduction type vintFK. Gives false when the table is
        /// still empty afterwards.
        /// </summary>
        public bool SelectByFKAdditionDeduction(Int32 vintFK, ref dstPortalPayAdditionDeduction.tblPortalPayAdditionDeductionDataTable rdtPortalPayAdditionDeduction)
        {
            bool blnSuccess = true;
            string strProcName = "";
            string strConnectionString = "";

            try
            {
                //Get the connection string
                clsConnection objcnn = new clsConnection();
                blnSuccess = objcnn.GetConnectionString(ref strConnectionString);

                //Set up the connection and command objects
                using (SqlConnection objConnection = new SqlConnection(strConnectionString))
                {
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelectByFKForPortalPayAdditionDeductionByAdditionDeduction";
                objCommand.CommandText = strProcName;

                //Add the parameters for the SelectCommand.
                objCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                objCommand.Connection = objConnection;

                //Execute the command.
                objConnection.Open();
                rdtPortalPayAdditionDeduction.Load(objCommand.ExecuteReader());

                //Check to see if the row was actually found.
                if (rdtPortalPayAdditionDeduction.Rows.Count == 0)
                {
                    blnSuccess = false;
                }

                //Close the connection.
                objConnection.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException exSQL)
            {
                blnSuccess = false;
                throw exSQL;
            }
            catch (System.Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Loads every row for the department vintFK. Gives false when the table is still empty
        /// afterwards.
        /// </summary>
        public bool SelectByFKDepartment(Int32 vintFK, ref dstPortalPayAdditionDeduction.tblPortalPayAdditionDeductionDataTable rdtPortalPayAdditionDeduction)
        {
            bool blnSuccess = true;
            string strProcName = "";
            string strConnectionString = "";

            try
            {
                //Get the connection string
                clsConnection objcnn = new clsConnection();
                blnSuccess = objcnn.GetConnectionString(ref strConnectionString);

                //Set up the connection and command objects
                using (SqlConnection objConnection = new SqlConnection(strConnectionString))
                {
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.StoredProcedure;
                strProcName = "spSelectByFKForPortalPayAdditionDeductionByDepartment";
                objCommand.CommandText = strProcName;

                //Add the parameters for the SelectCommand.
                objCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                objCommand.Connection = objConnection;

                //Execute the command.
                objConnection.Open();
                rdtPortalPayAdditionDeduction.Load(objCommand.ExecuteReader());

                //Check to see if the row was actually found.
                if (rdtPortalPayAdditionDeduction.Rows.Count == 0)
                {
                    blnSuccess = false;
                }

                //Close the connection.
                objConnection.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException exSQL)
            {
                blnSuccess = false;
                throw exSQL;
            }
            catch (System.Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }




        #endregion


        #region - Delete Foreign Key -

        /// <summary>
        /// Removes every row attached to the pay vintFK in one call. Gives false when none matched,
        /// including a pay with nothing attached.
        /// </summary>
        public bool DeleteByFKPay(Int32 vintFK)
        {
            bool blnSuccess = true;
            string strProcName = "";
            string strConnectionString = "";
            Int32 intRecordAffected = 0;

            try
            {
                //Get the connection string
                clsConnection objcnn = new clsConnection();
                blnSuccess = objcnn.GetConnectionString(ref strConnectionString);

                //Set up the connection and command objects
                using (SqlConnection objConnection = new SqlConnection(strConnectionString))
                {
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.StoredProcedure;
                strProcName = "spDeleteByFKForPortalPayAdditionDeductionByPay";
                objCommand.CommandText = strProcName;

                //Add the Parameters
                objCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                objCommand.Connection = objConnection;

                // Execute the command
                objConnection.Open();
                intRecordAffected = objCommand.ExecuteNonQuery();

                //Check to see if the row was actually deleted.
                if (intRecordAffected == 0)
                {
                    blnSuccess = false;
                }

                //Close the connection.
                objConnection.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException exSQL)
            {
                blnSuccess = false;
                throw exSQL;
            }
            catch (System.Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Removes every row for the addition/deduction type vintFK. Gives false when none matched.
        /// </summary>
        public bool DeleteByFKAdditionDeduction(Int32 vintFK)
        {
            bool blnSuccess = true;
            string strProcName = "";
            string strConnectionString = "";
            Int32 intRecordAffected = 0;

            try
            {
                //Get the connection string
                clsConnection objcnn = new clsConnection();
                blnSuccess = objcnn.GetConnectionString(ref strConnectionString);

                //Set up the connection and command objects
                using (SqlConnection objConnection = new SqlConnection(strConnectionString))
                {
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.StoredProcedure;
                strProcName = "spDeleteByFKForPortalPayAdditionDeductionByAdditionDeduction";
                objCommand.CommandText = strProcName;

                //Add the Parameters
                objCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                objCommand.Connection = objConnection;

                // Execute the command
                objConnection.Open();
                intRecordAffected = objCommand.ExecuteNonQuery();

                //Check to see if the row was actually deleted.
                if (intRecordAffected == 0)
                {
                    blnSuccess = false;
                }

                //Close the connection.
                objConnection.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException exSQL)
            {
                blnSuccess = false;
                throw exSQL;
            }
            catch (System.Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }

        /// <summary>
        /// Removes every row for the department vintFK. Gives false when none matched.
        /// </summary>
        public bool DeleteByFKDepartment(Int32 vintFK)
        {
            bool blnSuccess = true;
            string strProcName = "";
            string strConnectionString = "";
            Int32 intRecordAffected = 0;

            try
            {
                //Get the connection string
                clsConnection objcnn = new clsConnection();
                blnSuccess = objcnn.GetConnectionString(ref strConnectionString);

                //Set up the connection and command objects
                using (SqlConnection objConnection = new SqlConnection(strConnectionString))
                {
                SqlCommand objCommand = new SqlCommand();
                objCommand.CommandType = CommandType.StoredProcedure;
                strProcName = "spDeleteByFKForPortalPayAdditionDeductionByDepartment";
                objCommand.CommandText = strProcName;

                //Add the Parameters
                objCommand.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                objCommand.Connection = objConnection;

                // Execute the command
                objConnection.Open();
                intRecordAffected = objCommand.ExecuteNonQuery();

                //Check to see if the row was actually deleted.
                if (intRecordAffected == 0)
                {
                    blnSuccess = false;
                }

                //Close the connection.
                objConnection.Close();
                }
            }
            catch (System.Data.SqlClient.SqlException exSQL)
            {
                blnSuccess = false;
                throw exSQL;
            }
            catch (System.Exception ex)
            {
                blnSuccess = false;
                throw ex;
            }

            return blnSuccess;
        }




        #endregion

    }
}
