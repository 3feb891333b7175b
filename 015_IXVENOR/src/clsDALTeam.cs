using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using IXVENOR.Datasets.Standard;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the Team table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALTeam
    {
        //------------------------------------------------------------------------
        // <summary>
        // Fill in the Team dataset with records sorted by TeamName
        // </summary>
        //
        // <param name="ref rdtTeam">
        // The dataTable that will be filled    
        // </param>
        //
        // <returns>
        // true if the process is complete, if not an exception will be thrown
        // </returns>
        //------------------------------------------------------------------------
        public bool SelectRowsOrderByTeamName(ref dstTeam.tblTeamDataTable rdtTeam)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            //Wish to use a strongly typed dataset but cannot so can unload dataReader into dataTable
            //Maybe a .Net 4.0 solution
            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spxSelectAllTeamOrderByTeamName";

                cmd.CommandText = strSQLStatement;
                cmd.Connection = cnn;

                cnn.Open();
                rdtTeam.Load(cmd.ExecuteReader());   // Move data directly to a dataTable

                if (rdtTeam.Rows.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException ex)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception ex)
            {
                DataRow[] rowsWithErrors = rdtTeam.GetErrors();
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectRowsOrderByTeamName()
        //------------------------------------------------------------------------
        // <summary>
        //  Set the fields of the this LINQ class with the values of DataSet record
        // </summary>
        //
        // <param name="ref rcmd">
        // The sql command object that has been ran that has the data
        // </param>
        //
        // <returns>
        // true if the process is complete, if not an exception will be thrown
        // </returns>
        //------------------------------------------------------------------------
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.Team> rlsTeam)
        {
            bool blnSuccessful = true;

            try
            {
                SqlDataReader dtrTeam = rcmd.ExecuteReader();  //Excute a Select
                while (dtrTeam.Read())
                {
                    IXVENOR.Lists.Table.Team myTeam = new IXVENOR.Lists.Table.Team();
                    myTeam.lngPKTeam = (int)dtrTeam["lngPKTeam"];
                    myTeam.strTeamName = (string)dtrTeam["strTeamName"].ToString();
                    myTeam.lngFKTeamPreviousYear = (int)dtrTeam["lngFKTeamPreviousYear"];

                    rlsTeam.Add(myTeam);
                }
            }
            catch (SqlException ex)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception ex)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //End PopulateList
        //------------------------------------------------------------------------
        // <summary>
        //  Search the database for a Team record and verify that only one is returned
        // </summary>
        //
        // <param name="vintPK">
        // The id of the record
        // </param>
        //
        // <param name="ref rdtTeam">
        // A typed dataset
        // </param>
        //
        // <returns>
        // true if the process is complete, if not an exception will be thrown
        // </returns>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref dstTeam.tblTeamDataTable rdtTeam)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spSelect1Team";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTeam.Load(cmd.ExecuteReader());

                if (rdtTeam.Rows.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException ex)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception ex)
            {
                DataRow[] rowsWithErrors = rdtTeam.GetErrors();
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectRow()
        //------------------------------------------------------------------------
        // <summary>
        //  Search the database for a Team record and verify that only one is returned
        // </summary>
        //
        // <param name="vintPK">
        // The id of the record
        // </param>
        //
        // <param name="ref rlsTeam">
        // The list to populate
        // </param>
        //
        // <returns>
        // true if the process is complete, if not an exception will be thrown
        // </returns>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.Team> rlsTeam)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spSelect1Team";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsTeam);
                if (rlsTeam.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException ex)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception ex)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectRow()
        //------------------------------------------------------------------------
        // <summary>
        // Fill in the Team dataset with records
        // </summary>
        //
        // <param name="ref rdtTeam">
        // The dataTable that will be filled    
        // </param>
        //
        // <returns>
        // true if the process is complete, if not an exception will be thrown
        // </returns>
        //------------------------------------------------------------------------
        public bool SelectRows(ref dstTeam.tblTeamDataTable rdtTeam)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            //Wish to use a strongly typed dataset but cannot so can unload dataReader into dataTable
            //Maybe a .Net 4.0 solution
            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spSelectAllTeam";

                cmd.CommandText = strSQLStatement;
                cmd.Connection = cnn;

                cnn.Open();
                rdtTeam.Load(cmd.ExecuteReader());   // Move data directly to a dataTable

                if (rdtTeam.Rows.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException ex)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception ex)
            {
                DataRow[] rowsWithErrors = rdtTeam.GetErrors();
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectRows()
        //------------------------------------------------------------------------
        // <summary>
        // Fill in a list with records
        // </summary>
        //
        // <param name="ref rlsTeam">
        // The list to be populated    
        // </param>
        //
        // <returns>
        // true if the process is complete, if not an exception will be thrown
        // </returns>
        //------------------------------------------------------------------------
        public bool SelectRows(ref List<IXVENOR.Lists.Table.Team> rlsTeam)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            //Wish to use a strongly typed dataset but cannot so can unload dataReader into dataTable
            //Maybe a .Net 4.0 solution
            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spSelectAllTeam";

                cmd.CommandText = strSQLStatement;
                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsTeam);
                if (rlsTeam.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException ex)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception ex)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectRows()
        //------------------------------------------------------------------------
        // <summary>
        //  Delete a Team record
        // </summary>
        //
        // <param name="vintPK">
        // The id of the record
        // </param>
        //
        // <returns>
        // true if the process is complete, if not an exception will be thrown
        // </returns>
        //------------------------------------------------------------------------
        public bool DeleteRow(int vintPK)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            int intNumberOfRecordsAffected = 0;
            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spDelete1Team";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();

                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();   // Returns an integer with a 1 if sucessful
                if (intNumberOfRecordsAffected == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException ex)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception ex)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //DeleteRow
        //------------------------------------------------------------------------
        // <summary>
        //  Delete all Team records
        // </summary>
        //
        // <returns>
        // true if the process is complete, if not an exception will be thrown
        // </returns>
        //------------------------------------------------------------------------
        public bool DeleteRows()
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            int intNumberOfRecordsAffected = 0;
            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spDeleteAllTeam";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();

                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();   // Returns an integer with a 1 if sucessful
                if (intNumberOfRecordsAffected == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException ex)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception ex)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //DeleteRows()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a Team record
        // </summary>
        //
        // <param name="vdrTeam">
        // A DataRow that will be inserted
        // </param>
        //
        // <param name="ref rintPKRowJustInserted">
        // The primary key of the row just inserted
        // useful if data within the row changes after the insert.
        // </param>
        //
        // <returns>
        // true if the process is complete, if not an exception will be thrown
        // </returns>
        //------------------------------------------------------------------------
        public bool InsertRow(dstTeam.tblTeamRow vdrTeam, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALTeamParameter objclsDALTeamParameter = new clsDALTeamParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertTeam";

                cmd.CommandText = strSQLStatement;
                objclsDALTeamParameter.SetParameter(ref cmd, vdrTeam, clsEnum.enmSQLOperation.Insert);

                cmd.Connection = cnn;

                cnn.Open();

                rintPKRowJustInserted = (int)cmd.ExecuteScalar();

                cnn.Close();
            }
            catch (SqlException ex)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception ex)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //InsertRow()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a Team record using LINQ class
        // </summary>
        //
        // <param name="vobjTeam">
        // A LINQ class that will be inserted
        // </param>
        //
        // <param name="ref rintPKRowJustInserted">
        // The primary key of the row just inserted
        // useful if data within the row changes after the insert.
        // </param>
        //
        // <returns>
        // true if the process is complete, if not an exception will be thrown
        // </returns>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.Team vobjTeam, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALTeamParameter objclsDALTeamParameter = new clsDALTeamParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertTeam";

                cmd.CommandText = strSQLStatement;
                objclsDALTeamParameter.SetParameter(ref cmd, vobjTeam, clsEnum.enmSQLOperation.Insert);

                cmd.Connection = cnn;

                cnn.Open();

                rintPKRowJustInserted = (int)cmd.ExecuteScalar();

                cnn.Close();
            }
            catch (SqlException ex)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception ex)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //InsertRow()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a Team record - requires existing connection and transaction
        // </summary>
        //
        // <param name="vdrTeam">
        // A DataRow that will be inserted
        // </param>
        //
        // <param name="ref rintPKRowJustInserted">
        // The primary key of the row just inserted
        // </param>
        //
        // <param name="ref rcnn">
        // The existing connection
        // </param>
        //
        // <param name="ref rtrn">
        // The existng transaction
        // </param>
        //
        // <returns>
        // true if the process is complete,  if not an exception will be thrown
        // </returns>
        //------------------------------------------------------------------------
        public bool InsertRow(dstTeam.tblTeamRow vdrTeam, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALTeamParameter objclsDALTeamParameter = new clsDALTeamParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertTeam";

                cmd.CommandText = strSQLStatement;
                objclsDALTeamParameter.SetParameter(ref cmd, vdrTeam, clsEnum.enmSQLOperation.Insert);

                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;

                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
            }
            catch (SqlException ex)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception ex)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //InsertRow()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a Team record using LINQ class - requires existing connection and transaction
        // </summary>
        //
        // <param name="vobjTeam">
        // A LINQ class that will be inserted
        // </param>
        //
        // <param name="ref rintPKRowJustInserted">
        // The primary key of the row just inserted
        // </param>
        //
        // <param name="ref rcnn">
        // The existing connection
        // </param>
        //
        // <param name="ref rtrn">
        // The existng transaction
        // </param>
        //
        // <returns>
        // true if the process is complete,  if not an exception will be thrown
        // </returns>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.Team vobjTeam, ref int rintPKRowJustInserted, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALTeamParameter objclsDALTeamParameter = new clsDALTeamParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertTeam";

                cmd.CommandText = strSQLStatement;
                objclsDALTeamParameter.SetParameter(ref cmd, vobjTeam, clsEnum.enmSQLOperation.Insert);

                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;

                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
            }
            catch (SqlException ex)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception ex)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //InsertRow()
        //------------------------------------------------------------------------
        // <summary>
        // Update a Team record
        // </summary>
        //
        // <param name="vdrTeam">
        // A DataRow that will be updated
        // </param>
        //
        // <returns>
        // true if the process is complete,  if not an exception will be thrown
        // </returns>
        //------------------------------------------------------------------------
        public bool UpdateRow(dstTeam.tblTeamRow vdrTeam)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALTeamParameter objclsDALTeamParameter = new clsDALTeamParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateTeam";

                cmd.CommandText = strSQLStatement;
                objclsDALTeamParameter.SetParameter(ref cmd, vdrTeam, clsEnum.enmSQLOperation.Update);

                cmd.Connection = cnn;

                cnn.Open();
                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();
                if (intNumberOfRecordsAffected == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //UpdateRow
        //------------------------------------------------------------------------
        // <summary>
        // Update a Team record using LINQ class
        // </summary>
        //
        // <param name="vobjTeam">
        // A LINQ class that will be updated
        // </param>
        //
        // <returns>
        // true if the process is complete,  if not an exception will be thrown
        // </returns>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.Team vobjTeam)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALTeamParameter objclsDALTeamParameter = new clsDALTeamParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateTeam";

                cmd.CommandText = strSQLStatement;
                objclsDALTeamParameter.SetParameter(ref cmd, vobjTeam, clsEnum.enmSQLOperation.Update);

                cmd.Connection = cnn;

                cnn.Open();
                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();
                if (intNumberOfRecordsAffected == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //UpdateRow
        //------------------------------------------------------------------------
        // <summary>
        // Update a Team record - requires existing connection and transaction
        // </summary>
        //
        // <param name="vdrTeam">
        // A DataRow that will be updated
        // </param>
        //
        // <param name="ref rcnn">
        // The existing connection
        // </param>
        //
        // <param name="ref rtrn">
        // The existng transaction
        // </param>
        //
        // <returns>
        // true if the process is complete,  if not an exception will be thrown
        // </returns>
        //------------------------------------------------------------------------
        public bool UpdateRow(dstTeam.tblTeamRow vdrTeam, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALTeamParameter objclsDALTeamParameter = new clsDALTeamParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateTeam";

                cmd.CommandText = strSQLStatement;
                objclsDALTeamParameter.SetParameter(ref cmd, vdrTeam, clsEnum.enmSQLOperation.Update);

                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;

                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();
                if (intNumberOfRecordsAffected == 0)
                {
                    blnSuccessful = false;
                }
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //UpdateRow
        //------------------------------------------------------------------------
        // <summary>
        // Update a Team record using LINQ class - requires existing connection and transaction
        // </summary>
        //
        // <param name="vobjTeam">
        // A LINQ class that will be updated
        // </param>
        //
        // <param name="ref rcnn">
        // The existing connection
        // </param>
        //
        // <param name="ref rtrn">
        // The existng transaction
        // </param>
        //
        // <returns>
        // true if the process is complete,  if not an exception will be thrown
        // </returns>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.Team vobjTeam, ref SqlConnection rcnn, ref SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALTeamParameter objclsDALTeamParameter = new clsDALTeamParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateTeam";

                cmd.CommandText = strSQLStatement;
                objclsDALTeamParameter.SetParameter(ref cmd, vobjTeam, clsEnum.enmSQLOperation.Update);

                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;

                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();
                if (intNumberOfRecordsAffected == 0)
                {
                    blnSuccessful = false;
                }
            }
            catch (SqlException)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //UpdateRow

        //------------------------------------------------------------------------
        // This region contains entry points for FK methods
        //------------------------------------------------------------------------
        #region FK Methods
        //------------------------------------------------------------------------
        // <summary>
        //  Search the database for all Teams and fill in the dataTable
        // </summary>
        //
        // <param name="vintFK">
        // The FK id
        // </param>
        //
        // <param name="ref rdtTeam">
        // The dataTable that will be filled    
        // </param>
        //
        // <returns>
        // true if the process is complete, if not an exception will be thrown
        // </returns>
        //------------------------------------------------------------------------
        public bool SelectByFKTeamPreviousYear(int vintFK, ref dstTeam.tblTeamDataTable rdtTeam)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            //Wish to use a strongly typed dataset but cannot so can unload dataReader into dataTable
            //Maybe a .Net 4.0 solution
            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spSelectByFKForTeamByTeamPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();

                rdtTeam.Load(cmd.ExecuteReader());   // Move data directly to a dataTable

                if (rdtTeam.Rows.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException ex)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception ex)
            {
                DataRow[] rowsWithErrors = rdtTeam.GetErrors();
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectByFKTeamPreviousYear
        //------------------------------------------------------------------------
        // <summary>
        //  Search the database for all Teams and fill in the list
        // </summary>
        //
        // <param name="vintFK">
        // The FK id
        // </param>
        //
        // <param name="ref rlsTeam">
        // The list that will be populate    
        // </param>
        //
        // <returns>
        // true if the process is complete, if not an exception will be thrown
        // </returns>
        //------------------------------------------------------------------------
        public bool SelectByFKTeamPreviousYear(int vintFK, ref List<IXVENOR.Lists.Table.Team> rlsTeam)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            //Wish to use a strongly typed dataset but cannot so can unload dataReader into dataTable
            //Maybe a .Net 4.0 solution
            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spSelectByFKForTeamByTeamPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();

                PopulateList(ref cmd, ref rlsTeam);
                if (rlsTeam.Count == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException ex)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception ex)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //SelectByFKTeamPreviousYear
        //------------------------------------------------------------------------
        // <summary>
        //  Search the database for all Teams and delete
        // </summary>
        //
        // <param name="vintFK">
        // The FK id
        // </param>
        //
        // <returns>
        // true if the process is complete, if not an exception will be thrown
        // </returns>
        //------------------------------------------------------------------------
        public bool DeleteByFKTeamPreviousYear(int vintFK)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";

            int intNumberOfRecordsAffected = 0;
            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spDeleteByFKForTeamByTeamPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();

                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();   // Returns an integer with a 1 if sucessful
                if (intNumberOfRecordsAffected == 0)
                {
                    blnSuccessful = false;
                }

                cnn.Close();
            }
            catch (SqlException ex)
            {
                blnSuccessful = false;
                throw;
            }
            catch (Exception ex)
            {
                blnSuccessful = false;
                throw;
            }
            return blnSuccessful;
        } //DeleteByFKTeamPreviousYear
        #endregion
    } //End of Class
} //End of namespace
