using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the PensionExportDetail table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALPensionExportDetail
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForPensionExportDetailByPensionExportDetailPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKPensionExportDetailPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPensionExportDetail.tblPensionExportDetailDataTable rdtPensionExportDetail)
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
                strSQLStatement = "spSelectByFKForPensionExportDetailByPensionExportDetailPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPensionExportDetail.Load(cmd.ExecuteReader());

                if (rdtPensionExportDetail.Rows.Count == 0)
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
        } //SelectByFKPensionExportDetailPreviousYear()
    }
}
