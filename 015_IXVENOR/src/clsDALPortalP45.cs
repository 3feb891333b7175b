using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the PortalP45 view
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALPortalP45
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAllPortalP45ByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsByCompany(int vintPKCompany, int vintFKLUPayFrequency, int vintTaxWM, ref IXVENOR.Datasets.Extended.dstxPortalP45.vwPortalP45DataTable rdtPortalP45)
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
                strSQLStatement = "spxSelectAllPortalP45ByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKCompany", SqlDbType.Int).Value = vintPKCompany;
                cmd.Parameters.Add("@lngFKLUPayFrequency", SqlDbType.Int).Value = vintFKLUPayFrequency;
                cmd.Parameters.Add("@lngTaxWM", SqlDbType.Int).Value = vintTaxWM;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalP45.Load(cmd.ExecuteReader());

                if (rdtPortalP45.Rows.Count == 0)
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
        } //SelectRowsByCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAllPortalP45ByEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsByEmployee(int vintPKEmployee, ref IXVENOR.Datasets.Extended.dstxPortalP45.vwPortalP45DataTable rdtPortalP45)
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
                strSQLStatement = "spxSelectAllPortalP45ByEmployee";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKEmployee", SqlDbType.Int).Value = vintPKEmployee;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalP45.Load(cmd.ExecuteReader());

                if (rdtPortalP45.Rows.Count == 0)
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
        } //SelectRowsByEmployee()
    }
}
