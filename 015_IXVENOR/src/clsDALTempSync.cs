using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the TempSync table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALTempSync
    {
        //------------------------------------------------------------------------
        // <summary>
        // Update a TempSync record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstTempSync.tblTempSyncRow vdrTempSync)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALTempSyncParameter objclsDALTempSyncParameter = new clsDALTempSyncParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateTempSync";

                cmd.CommandText = strSQLStatement;
                objclsDALTempSyncParameter.SetParameter(ref cmd, vdrTempSync, clsEnum.enmSQLOperation.Update);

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
        // Insert a TempSync record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstTempSync.tblTempSyncRow vdrTempSync, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALTempSyncParameter objclsDALTempSyncParameter = new clsDALTempSyncParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertTempSync";

                cmd.CommandText = strSQLStatement;
                objclsDALTempSyncParameter.SetParameter(ref cmd, vdrTempSync, clsEnum.enmSQLOperation.Insert);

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
        // Runs spxDeleteTempSyncRowByGlobalIdAndEntity
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteRowByGlobalIdAndEntity(string vstrId, string vstrEntityName)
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
                strSQLStatement = "spxDeleteTempSyncRowByGlobalIdAndEntity";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@strId", SqlDbType.VarChar).Value = vstrId;
                cmd.Parameters.Add("@strEntityName", SqlDbType.VarChar).Value = vstrEntityName;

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
        } //DeleteRowByGlobalIdAndEntity()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxDeleteTempSyncRowByWPKAndEntity
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteRowByWPKAndEntity(long vlngWebPrimaryKey, string vstrEntityName)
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
                strSQLStatement = "spxDeleteTempSyncRowByWPKAndEntity";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngWebPrimaryKey", SqlDbType.BigInt).Value = vlngWebPrimaryKey;
                cmd.Parameters.Add("@strEntityName", SqlDbType.VarChar).Value = vstrEntityName;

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
        } //DeleteRowByWPKAndEntity()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAllTempSyncForEntityByOperationAndWPK
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsForEntityByOperationAndWPK(int vintWFKCompany, GalneRen.Portal.Enums.TempSyncOperation venmenmOperation, ref IXVENOR.Datasets.Standard.dstTempSync.tblTempSyncDataTable rdtTempSync)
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
                strSQLStatement = "spxSelectAllTempSyncForEntityByOperationAndWPK";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngWFKCompany", SqlDbType.Int).Value = vintWFKCompany;
                cmd.Parameters.Add("@lngenmOperation", SqlDbType.Int).Value = (int)venmenmOperation;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTempSync.Load(cmd.ExecuteReader());

                if (rdtTempSync.Rows.Count == 0)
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
        } //SelectRowsForEntityByOperationAndWPK()
    }
}
