using System;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the CompanyAutomatedReports view
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALCompanyAutomatedReports
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select all CompanyAutomatedReports records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Extended.dstxCompanyAutomatedReports.vwCompanyAutomatedReportsDataTable rdtCompanyAutomatedReports)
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
                strSQLStatement = "SELECT * FROM vwCompanyAutomatedReports";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtCompanyAutomatedReports.Load(cmd.ExecuteReader());

                if (rdtCompanyAutomatedReports.Rows.Count == 0)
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
