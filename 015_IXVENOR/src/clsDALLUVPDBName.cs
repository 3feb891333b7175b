using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the LUVPDBName table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALLUVPDBName
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForLUVPDBNameByLUVPDBNamePreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKLUVPDBNamePreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstLUVPDBName.tblLUVPDBNameDataTable rdtLUVPDBName)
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
                strSQLStatement = "spSelectByFKForLUVPDBNameByLUVPDBNamePreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtLUVPDBName.Load(cmd.ExecuteReader());

                if (rdtLUVPDBName.Rows.Count == 0)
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
        } //SelectByFKLUVPDBNamePreviousYear()
    }
}
