using System;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the PensionProviderAPISubmission view
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALPensionProviderAPISubmission
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select all PensionProviderAPISubmission records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Extended.dstxPensionProviderAPISubmission.vwPensionProviderAPISubmissionDataTable rdtPensionProviderAPISubmission)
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
                strSQLStatement = "SELECT * FROM vwPensionProviderAPISubmission";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPensionProviderAPISubmission.Load(cmd.ExecuteReader());

                if (rdtPensionProviderAPISubmission.Rows.Count == 0)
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
