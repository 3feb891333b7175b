using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the PortalAEGroup view
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALPortalAEGroup
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPortalAEGroupPendingUpload
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsPendingUpload(GalneRen.Portal.Enums.PortalRowStatus venmenmPortalRowStatus, ref IXVENOR.Datasets.Extended.dstxPortalAEGroup.vwPortalAEGroupDataTable rdtPortalAEGroup)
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
                strSQLStatement = "spxSelectPortalAEGroupPendingUpload";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = (int)venmenmPortalRowStatus;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalAEGroup.Load(cmd.ExecuteReader());

                if (rdtPortalAEGroup.Rows.Count == 0)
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
        // Runs spxSelectPortalAEGroupPendingUploadWhereParentSent
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsPendingUploadWhereParentSent(GalneRen.Portal.Enums.PortalRowStatus venmenmPortalRowStatus, ref IXVENOR.Datasets.Extended.dstxPortalAEGroup.vwPortalAEGroupDataTable rdtPortalAEGroup)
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
                strSQLStatement = "spxSelectPortalAEGroupPendingUploadWhereParentSent";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = (int)venmenmPortalRowStatus;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalAEGroup.Load(cmd.ExecuteReader());

                if (rdtPortalAEGroup.Rows.Count == 0)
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
        } //SelectRowsPendingUploadWhereParentSent()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPortalAEGroupPendingUploadByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsPendingUploadByCompany(GalneRen.Portal.Enums.PortalRowStatus venmenmPortalRowStatus, int vintFKCompany, ref IXVENOR.Datasets.Extended.dstxPortalAEGroup.vwPortalAEGroupDataTable rdtPortalAEGroup)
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
                strSQLStatement = "spxSelectPortalAEGroupPendingUploadByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = (int)venmenmPortalRowStatus;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalAEGroup.Load(cmd.ExecuteReader());

                if (rdtPortalAEGroup.Rows.Count == 0)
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
        // Runs spxSelectPortalAEGroupByCompanyWhereNotDoNothing
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsPendingUploadByCompanyWhereDoNothing(int vintFKCompany, ref IXVENOR.Datasets.Extended.dstxPortalAEGroup.vwPortalAEGroupDataTable rdtPortalAEGroup)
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
                strSQLStatement = "spxSelectPortalAEGroupByCompanyWhereNotDoNothing";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;
                cmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = (Int32)clsEnum.enmPortalRowStatus.DoNothing;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalAEGroup.Load(cmd.ExecuteReader());

                if (rdtPortalAEGroup.Rows.Count == 0)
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
        } //SelectRowsPendingUploadByCompanyWhereDoNothing()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAllPortalAEGroupByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsByCompany(int vintFKCompany, ref IXVENOR.Datasets.Extended.dstxPortalAEGroup.vwPortalAEGroupDataTable rdtPortalAEGroup)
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
                strSQLStatement = "spxSelectAllPortalAEGroupByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalAEGroup.Load(cmd.ExecuteReader());

                if (rdtPortalAEGroup.Rows.Count == 0)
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
    }
}
