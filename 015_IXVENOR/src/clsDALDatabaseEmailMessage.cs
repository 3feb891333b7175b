using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the DatabaseEmailMessage table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALDatabaseEmailMessage
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForDatabaseEmailMessageByDatabaseEmailMessagePreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKDatabaseEmailMessagePreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstDatabaseEmailMessage.tblDatabaseEmailMessageDataTable rdtDatabaseEmailMessage)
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
                strSQLStatement = "spSelectByFKForDatabaseEmailMessageByDatabaseEmailMessagePreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtDatabaseEmailMessage.Load(cmd.ExecuteReader());

                if (rdtDatabaseEmailMessage.Rows.Count == 0)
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
        } //SelectByFKDatabaseEmailMessagePreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a DatabaseEmailMessage record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstDatabaseEmailMessage.tblDatabaseEmailMessageRow vdrDatabaseEmailMessage, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALDatabaseEmailMessageParameter objclsDALDatabaseEmailMessageParameter = new clsDALDatabaseEmailMessageParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertDatabaseEmailMessage";

                cmd.CommandText = strSQLStatement;
                objclsDALDatabaseEmailMessageParameter.SetParameter(ref cmd, vdrDatabaseEmailMessage, clsEnum.enmSQLOperation.Insert);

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
        // Runs spSelectAllDatabaseEmailMessage
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstDatabaseEmailMessage.tblDatabaseEmailMessageDataTable rdtDatabaseEmailMessage)
        {
            bool blnSuccessful = true;
            string strConnection = "";

            clsConnection objConnection = new clsConnection();
            blnSuccessful = objConnection.GetConnectionString(ref strConnection);

            using (SqlConnection cnn = new SqlConnection(strConnection))
            {
                SqlCommand cmd = new SqlCommand("spSelectAllDatabaseEmailMessage", cnn);
                cmd.CommandType = CommandType.StoredProcedure;
                cnn.Open();
                rdtDatabaseEmailMessage.Load(cmd.ExecuteReader());
            }
            return blnSuccessful && rdtDatabaseEmailMessage.Rows.Count > 0;
        } //SelectRows()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDelete1DatabaseEmailMessage
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteRow(int vintPK)
        {
            string strConnection = "";

            new clsConnection().GetConnectionString(ref strConnection);
            using (SqlConnection cnn = new SqlConnection(strConnection))
            {
                SqlCommand cmd = new SqlCommand("spDelete1DatabaseEmailMessage", cnn);
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;
                cnn.Open();
                return cmd.ExecuteNonQuery() > 0;
            }
        } //DeleteRow()
    }
}
