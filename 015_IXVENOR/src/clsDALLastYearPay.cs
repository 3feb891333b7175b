using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the LastYearPay table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALLastYearPay
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForLastYearPayByEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKEmployee(int vintFKEmployee, ref IXVENOR.Datasets.Standard.dstLastYearPay.tblLastYearPayDataTable rdtLastYearPay)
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
                strSQLStatement = "spSelectByFKForLastYearPayByEmployee";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFKEmployee;

                cmd.Connection = cnn;

                cnn.Open();
                rdtLastYearPay.Load(cmd.ExecuteReader());

                if (rdtLastYearPay.Rows.Count == 0)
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
        } //SelectByFKEmployee()
    }
}
