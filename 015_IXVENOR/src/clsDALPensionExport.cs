using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the PensionExport table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALPensionExport
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForPensionExportByPensionExportPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKPensionExportPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPensionExport.tblPensionExportDataTable rdtPensionExport)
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
                strSQLStatement = "spSelectByFKForPensionExportByPensionExportPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPensionExport.Load(cmd.ExecuteReader());

                if (rdtPensionExport.Rows.Count == 0)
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
        } //SelectByFKPensionExportPreviousYear()
    }
}
