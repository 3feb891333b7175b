using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the AutoEnrolHistory table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALAutoEnrolHistory
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForAutoEnrolHistoryByEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKEmployee(int vintFK, ref IXVENOR.Datasets.Standard.dstAutoEnrolHistory.tblAutoEnrolHistoryDataTable rdtAutoEnrolHistory)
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
                strSQLStatement = "spSelectByFKForAutoEnrolHistoryByEmployee";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAutoEnrolHistory.Load(cmd.ExecuteReader());

                if (rdtAutoEnrolHistory.Rows.Count == 0)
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
