using System;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the AEPostStagingSummary view
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALAEPostStagingSummary
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select all AEPostStagingSummary records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Extended.dstxAEPostStagingSummary.vwAEPostStagingSummaryDataTable rdtAEPostStagingSummary)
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
                cmd.CommandType = CommandType.Text;
                strSQLStatement = "SELECT * FROM vwAEPostStagingSummary";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAEPostStagingSummary.Load(cmd.ExecuteReader());

                if (rdtAEPostStagingSummary.Rows.Count == 0)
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
    }
}
