using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the PortalP60 view
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALPortalP60
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPortalP60s
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsByCompany(int vintPKCompany, ref IXVENOR.Datasets.Extended.dstxPortalP60.spxSelectPortalP60sDataTable rdtSelectPortalP60s)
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
                strSQLStatement = "spxSelectPortalP60s";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKCompany", SqlDbType.Int).Value = vintPKCompany;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectPortalP60s.Load(cmd.ExecuteReader());

                if (rdtSelectPortalP60s.Rows.Count == 0)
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
        // Runs spxSelectPortalP60s
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsByEmployee(int vintPKEmployee, ref IXVENOR.Datasets.Extended.dstxPortalP60.spxSelectPortalP60sDataTable rdtSelectPortalP60s)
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
                strSQLStatement = "spxSelectPortalP60s";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKEmployee", SqlDbType.Int).Value = vintPKEmployee;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectPortalP60s.Load(cmd.ExecuteReader());

                if (rdtSelectPortalP60s.Rows.Count == 0)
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
