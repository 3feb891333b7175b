using System;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the CompanyAutoEnrolmentStatus2 view
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALCompanyAutoEnrolmentStatus2
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select all CompanyAutoEnrolmentStatus2 records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Extended.dstxCompanyAutoEnrolmentStatus2.vwCompanyAutoEnrolmentStatus2DataTable rdtCompanyAutoEnrolmentStatus2)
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
                strSQLStatement = "SELECT * FROM vwCompanyAutoEnrolmentStatus2";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtCompanyAutoEnrolmentStatus2.Load(cmd.ExecuteReader());

                if (rdtCompanyAutoEnrolmentStatus2.Rows.Count == 0)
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
