using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the PortalCompany view
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALPortalCompany
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one PortalCompany record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Extended.dstxPortalCompany.vwPortalCompanyDataTable rdtPortalCompany)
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
                strSQLStatement = "spxSelectPortalCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalCompany.Load(cmd.ExecuteReader());

                if (rdtPortalCompany.Rows.Count == 0)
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
        } //SelectRow()
        //------------------------------------------------------------------------
        // <summary>
        // Select all PortalCompany records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Extended.dstxPortalCompany.vwPortalCompanyDataTable rdtPortalCompany)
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
                strSQLStatement = "spxSelectPortalCompanyAll";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalCompany.Load(cmd.ExecuteReader());

                if (rdtPortalCompany.Rows.Count == 0)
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
        // Runs spxSelectPortalCompanyPendingUpload
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsPendingUpload(GalneRen.Portal.Enums.PortalRowStatus venmenmPortalRowStatus, ref IXVENOR.Datasets.Extended.dstxPortalCompany.vwPortalCompanyDataTable rdtPortalCompany)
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
                strSQLStatement = "spxSelectPortalCompanyPendingUpload";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = (int)venmenmPortalRowStatus;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalCompany.Load(cmd.ExecuteReader());

                if (rdtPortalCompany.Rows.Count == 0)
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
        } //SelectRowsPendingUpload()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPortalCompanyPendingUploadByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsPendingUploadByCompany(GalneRen.Portal.Enums.PortalRowStatus venmenmPortalRowStatus, int vintPKCompany, ref IXVENOR.Datasets.Extended.dstxPortalCompany.vwPortalCompanyDataTable rdtPortalCompany)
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
                strSQLStatement = "spxSelectPortalCompanyPendingUploadByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = (int)venmenmPortalRowStatus;
                cmd.Parameters.Add("@lngPKCompany", SqlDbType.Int).Value = vintPKCompany;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalCompany.Load(cmd.ExecuteReader());

                if (rdtPortalCompany.Rows.Count == 0)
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
        } //SelectRowsPendingUploadByCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAllPortalCompanyByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsByCompany(int vintPKCompany, ref IXVENOR.Datasets.Extended.dstxPortalCompany.vwPortalCompanyDataTable rdtPortalCompany)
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
                strSQLStatement = "spxSelectAllPortalCompanyByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKCompany", SqlDbType.Int).Value = vintPKCompany;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalCompany.Load(cmd.ExecuteReader());

                if (rdtPortalCompany.Rows.Count == 0)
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
        // Runs spxSelectPortalCompanyPendingUploadBySection
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsPendingUploadBySection(GalneRen.Portal.Enums.PortalRowStatus venmenmPortalRowStatus, int vintFKSection, ref IXVENOR.Datasets.Extended.dstxPortalCompany.vwPortalCompanyDataTable rdtPortalCompany)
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
                strSQLStatement = "spxSelectPortalCompanyPendingUploadBySection";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = (int)venmenmPortalRowStatus;
                cmd.Parameters.Add("@lngFKSection", SqlDbType.Int).Value = vintFKSection;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalCompany.Load(cmd.ExecuteReader());

                if (rdtPortalCompany.Rows.Count == 0)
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
        } //SelectRowsPendingUploadBySection()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPortalCompanyPendingUploadWhereNotDoNothing
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsPendingUploadWhereNotDoNothing(ref IXVENOR.Datasets.Extended.dstxPortalCompany.vwPortalCompanyDataTable rdtPortalCompany)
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
                strSQLStatement = "spxSelectPortalCompanyPendingUploadWhereNotDoNothing";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalCompany.Load(cmd.ExecuteReader());

                if (rdtPortalCompany.Rows.Count == 0)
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
        } //SelectRowsPendingUploadWhereNotDoNothing()
    }
}
