using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the ScheduledPeriod table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALScheduledPeriod
    {
        //------------------------------------------------------------------------
        // <summary>
        // Insert a ScheduledPeriod record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstScheduledPeriod.tblScheduledPeriodRow vdrScheduledPeriod, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALScheduledPeriodParameter objclsDALScheduledPeriodParameter = new clsDALScheduledPeriodParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertScheduledPeriod";

                cmd.CommandText = strSQLStatement;
                objclsDALScheduledPeriodParameter.SetParameter(ref cmd, vdrScheduledPeriod, clsEnum.enmSQLOperation.Insert);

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
