using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the PensionExportField table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALPensionExportField
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForPensionExportFieldByPensionExportFieldPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKPensionExportFieldPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPensionExportField.tblPensionExportFieldDataTable rdtPensionExportField)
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
                strSQLStatement = "spSelectByFKForPensionExportFieldByPensionExportFieldPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPensionExportField.Load(cmd.ExecuteReader());

                if (rdtPensionExportField.Rows.Count == 0)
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
        } //SelectByFKPensionExportFieldPreviousYear()
    }
}
