using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the ExecutionLog table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALExecutionLog
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectExecutionLogByExecutionCode
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByExecutionCode(string vstrExecutionCode, ref IXVENOR.Datasets.Standard.dstExecutionLog.tblExecutionLogDataTable rdtExecutionLog)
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
                strSQLStatement = "spxSelectExecutionLogByExecutionCode";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@strExecutionCode", SqlDbType.VarChar).Value = vstrExecutionCode;

                cmd.Connection = cnn;

                cnn.Open();
                rdtExecutionLog.Load(cmd.ExecuteReader());

                if (rdtExecutionLog.Rows.Count == 0)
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
        } //SelectByExecutionCode()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a ExecutionLog record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstExecutionLog.tblExecutionLogRow vdrExecutionLog, ref int rintPKRowJustInserted)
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
                strSQLStatement = "spInsertExecutionLog";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@strExecutionCode", SqlDbType.VarChar).Value = vdrExecutionLog.strExecutionCode;
                cmd.Parameters.Add("@dtmCreated", SqlDbType.DateTime).Value = vdrExecutionLog.dtmCreated;
                cmd.Parameters.Add("@lngFKUser", SqlDbType.Int).Value = vdrExecutionLog.lngFKUser;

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
    }
}
