using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the NESTContributionSchedule table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALNESTContributionSchedule
    {
        //------------------------------------------------------------------------
        // <summary>
        // Insert a NESTContributionSchedule record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstNESTContributionSchedule.tblNESTContributionScheduleRow vdrNESTContributionSchedule, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALNESTContributionScheduleParameter objclsDALNESTContributionScheduleParameter = new clsDALNESTContributionScheduleParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertNESTContributionSchedule";

                cmd.CommandText = strSQLStatement;
                objclsDALNESTContributionScheduleParameter.SetParameter(ref cmd, vdrNESTContributionSchedule, clsEnum.enmSQLOperation.Insert);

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
