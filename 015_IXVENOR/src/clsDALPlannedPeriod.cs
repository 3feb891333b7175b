using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the PlannedPeriod table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALPlannedPeriod
    {
        //------------------------------------------------------------------------
        // <summary>
        // Insert a PlannedPeriod record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstPlannedPeriod.tblPlannedPeriodRow vdrPlannedPeriod, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALPlannedPeriodParameter objclsDALPlannedPeriodParameter = new clsDALPlannedPeriodParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertPlannedPeriod";

                cmd.CommandText = strSQLStatement;
                objclsDALPlannedPeriodParameter.SetParameter(ref cmd, vdrPlannedPeriod, clsEnum.enmSQLOperation.Insert);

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
