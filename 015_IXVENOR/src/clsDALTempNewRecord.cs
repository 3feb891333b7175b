using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the TempNewRecord table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALTempNewRecord
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectTempNewRecordSummaryByEnumProcessStateAndWPKCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectTempNewRecordSummaryByEnumProcessStateAndWPKCompany(int vintValue, int vintWPKCompany, ref IXVENOR.Datasets.Extended.dstxTempNewRecordsSummary.vwTempNewRecordsSummaryDataTable rdtTempNewRecordsSummary)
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
                strSQLStatement = "spxSelectTempNewRecordSummaryByEnumProcessStateAndWPKCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngValue", SqlDbType.Int).Value = vintValue;
                cmd.Parameters.Add("@lngWPKCompany", SqlDbType.Int).Value = vintWPKCompany;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTempNewRecordsSummary.Load(cmd.ExecuteReader());

                if (rdtTempNewRecordsSummary.Rows.Count == 0)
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
        } //SelectTempNewRecordSummaryByEnumProcessStateAndWPKCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a TempNewRecord record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstTempNewRecord.tblTempNewRecordRow vdrTempNewRecord, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALTempNewRecordParameter objclsDALTempNewRecordParameter = new clsDALTempNewRecordParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertTempNewRecord";

                cmd.CommandText = strSQLStatement;
                objclsDALTempNewRecordParameter.SetParameter(ref cmd, vdrTempNewRecord, clsEnum.enmSQLOperation.Insert);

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
        // Update a TempNewRecord record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstTempNewRecord.tblTempNewRecordRow vdrTempNewRecord)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALTempNewRecordParameter objclsDALTempNewRecordParameter = new clsDALTempNewRecordParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateTempNewRecord";

                cmd.CommandText = strSQLStatement;
                objclsDALTempNewRecordParameter.SetParameter(ref cmd, vdrTempNewRecord, clsEnum.enmSQLOperation.Update);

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
        // Runs spSelectByEnumForTempNewRecordByProcessState
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumProcessState(int vintValue, ref IXVENOR.Datasets.Standard.dstTempNewRecord.tblTempNewRecordDataTable rdtTempNewRecord)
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
                strSQLStatement = "spSelectByEnumForTempNewRecordByProcessState";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTempNewRecord.Load(cmd.ExecuteReader());

                if (rdtTempNewRecord.Rows.Count == 0)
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
        } //SelectByEnumProcessState()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectTempNewRecordSummaryByEnumProcessState
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectTempNewRecordSummaryByEnumProcessState(int vintValue, ref IXVENOR.Datasets.Extended.dstxTempNewRecordsSummary.vwTempNewRecordsSummaryDataTable rdtTempNewRecordsSummary)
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
                strSQLStatement = "spxSelectTempNewRecordSummaryByEnumProcessState";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngValue", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtTempNewRecordsSummary.Load(cmd.ExecuteReader());

                if (rdtTempNewRecordsSummary.Rows.Count == 0)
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
        } //SelectTempNewRecordSummaryByEnumProcessState()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxUpdateTempNewRecordProcessState
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateTempNewRecordProcessState(int vintPKTempNewRecord, GalneRen.Payroll.Enums.SyncProcessState venmenmProcessState)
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
                strSQLStatement = "spxUpdateTempNewRecordProcessState";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKTempNewRecord", SqlDbType.Int).Value = vintPKTempNewRecord;
                cmd.Parameters.Add("@lngenmProcessState", SqlDbType.Int).Value = (int)venmenmProcessState;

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
        } //UpdateTempNewRecordProcessState()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxUpdateTempNewRecordUpdateState
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateTempNewRecordUpdateState(int vintPKTempNewRecord, GalneRen.Payroll.Enums.SyncState venmenmUpdateState)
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
                strSQLStatement = "spxUpdateTempNewRecordUpdateState";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKTempNewRecord", SqlDbType.Int).Value = vintPKTempNewRecord;
                cmd.Parameters.Add("@lngenmUpdateState", SqlDbType.Int).Value = (int)venmenmUpdateState;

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
        } //UpdateTempNewRecordUpdateState()
    }
}
