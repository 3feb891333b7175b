using System;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // Runs SQL text that the business layer has built, on the payroll database
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALDynamicSQL
    {
        //------------------------------------------------------------------------
        // <summary>
        // Loads the rows the SQL text selects into the data table
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref DataTable rdtDynamicSQL, string vstrSQL)
        {
            bool blnSuccessful = true;
            string strConnection = "";

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.Text;
                cmd.CommandText = vstrSQL;
                cmd.Connection = cnn;

                cnn.Open();
                rdtDynamicSQL.Load(cmd.ExecuteReader());

                if (rdtDynamicSQL.Rows.Count == 0)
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
        } //SelectRows()

        //------------------------------------------------------------------------
        // <summary>
        // Runs the update statement of the SQL text
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(string vstrSQL)
        {
            bool blnSuccessful = true;
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.Text;
                cmd.CommandText = vstrSQL;
                cmd.Connection = cnn;

                cnn.Open();
                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();
                if (intNumberOfRecordsAffected == 0)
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
        } //UpdateRow()
    }
}
