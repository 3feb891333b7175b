using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the LUBACSFileFormat table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALLUBACSFileFormat
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForLUBACSFileFormatByLUBACSFileFormatPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKLUBACSFileFormatPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstLUBACSFileFormat.tblLUBACSFileFormatDataTable rdtLUBACSFileFormat)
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
                strSQLStatement = "spSelectByFKForLUBACSFileFormatByLUBACSFileFormatPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtLUBACSFileFormat.Load(cmd.ExecuteReader());

                if (rdtLUBACSFileFormat.Rows.Count == 0)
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
        } //SelectByFKLUBACSFileFormatPreviousYear()
    }
}
