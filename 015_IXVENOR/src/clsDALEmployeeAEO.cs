using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the EmployeeAEO table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALEmployeeAEO
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForEmployeeAEOByEmployeeAEOPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKEmployeeAEOPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstEmployeeAEO.tblEmployeeAEODataTable rdtEmployeeAEO)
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
                strSQLStatement = "spSelectByFKForEmployeeAEOByEmployeeAEOPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEmployeeAEO.Load(cmd.ExecuteReader());

                if (rdtEmployeeAEO.Rows.Count == 0)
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
        } //SelectByFKEmployeeAEOPreviousYear()
    }
}
