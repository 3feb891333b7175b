using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the PaySharedPL table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALPaySharedPL
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPaySharedPLForPreviousPayByFKEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPaySharedPLForPreviousPayByFKEmployee(int vintFKEmployee, ref IXVENOR.Datasets.Standard.dstPaySharedPL.tblPaySharedPLDataTable rdtPaySharedPL)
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
                strSQLStatement = "spxSelectPaySharedPLForPreviousPayByFKEmployee";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vintFKEmployee;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPaySharedPL.Load(cmd.ExecuteReader());

                if (rdtPaySharedPL.Rows.Count == 0)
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
        } //SelectPaySharedPLForPreviousPayByFKEmployee()
    }
}
