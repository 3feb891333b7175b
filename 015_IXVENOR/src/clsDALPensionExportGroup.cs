using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the PensionExportGroup table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALPensionExportGroup
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForPensionExportGroupByPensionExportGroupPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKPensionExportGroupPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPensionExportGroup.tblPensionExportGroupDataTable rdtPensionExportGroup)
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
                strSQLStatement = "spSelectByFKForPensionExportGroupByPensionExportGroupPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPensionExportGroup.Load(cmd.ExecuteReader());

                if (rdtPensionExportGroup.Rows.Count == 0)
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
        } //SelectByFKPensionExportGroupPreviousYear()
    }
}
