using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the AccountDB table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALAccountDB
    {
        //------------------------------------------------------------------------
        // <summary>
        // Insert a AccountDB record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstAccountDB.tblAccountDBRow vdrAccountDB, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALAccountDBParameter objclsDALAccountDBParameter = new clsDALAccountDBParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAccountDB";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountDBParameter.SetParameter(ref cmd, vdrAccountDB, clsEnum.enmSQLOperation.Insert);

                cmd.Connection = cnn;

                cnn.Open();
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();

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
        } //InsertRow()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a AccountDB record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstAccountDB.tblAccountDBRow vdrAccountDB, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALAccountDBParameter objclsDALAccountDBParameter = new clsDALAccountDBParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAccountDB";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountDBParameter.SetParameter(ref cmd, vdrAccountDB, clsEnum.enmSQLOperation.Insert);

                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;

                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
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
        } //InsertRow()
        //------------------------------------------------------------------------
        // <summary>
        // Update a AccountDB record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstAccountDB.tblAccountDBRow vdrAccountDB)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAccountDBParameter objclsDALAccountDBParameter = new clsDALAccountDBParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAccountDB";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountDBParameter.SetParameter(ref cmd, vdrAccountDB, clsEnum.enmSQLOperation.Update);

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
        } //UpdateRow()
        //------------------------------------------------------------------------
        // <summary>
        // Update a AccountDB record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstAccountDB.tblAccountDBRow vdrAccountDB, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAccountDBParameter objclsDALAccountDBParameter = new clsDALAccountDBParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAccountDB";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountDBParameter.SetParameter(ref cmd, vdrAccountDB, clsEnum.enmSQLOperation.Update);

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
        } //UpdateRow()
        //------------------------------------------------------------------------
        // <summary>
        // Select all AccountDB records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstAccountDB.tblAccountDBDataTable rdtAccountDB)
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
                strSQLStatement = "spSelectAllAccountDB";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAccountDB.Load(cmd.ExecuteReader());

                if (rdtAccountDB.Rows.Count == 0)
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
        } //SelectRows()
    }
}
