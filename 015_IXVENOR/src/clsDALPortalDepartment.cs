using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the PortalDepartment view
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALPortalDepartment
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPortalDepartmentPendingUpload
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsPendingUpload(GalneRen.Portal.Enums.PortalRowStatus venmenmPortalRowStatus, ref IXVENOR.Datasets.Extended.dstxPortalDepartment.vwPortalDepartmentDataTable rdtPortalDepartment)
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
                strSQLStatement = "spxSelectPortalDepartmentPendingUpload";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = (int)venmenmPortalRowStatus;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalDepartment.Load(cmd.ExecuteReader());

                if (rdtPortalDepartment.Rows.Count == 0)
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
        // Runs spxSelectPortalDepartmentPendingUploadWhereParentSent
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsPendingUploadWhereParentSent(GalneRen.Portal.Enums.PortalRowStatus venmenmPortalRowStatus, ref IXVENOR.Datasets.Extended.dstxPortalDepartment.vwPortalDepartmentDataTable rdtPortalDepartment)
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
                strSQLStatement = "spxSelectPortalDepartmentPendingUploadWhereParentSent";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = (int)venmenmPortalRowStatus;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalDepartment.Load(cmd.ExecuteReader());

                if (rdtPortalDepartment.Rows.Count == 0)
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
        // Runs spxSelectPortalDepartmentPendingUploadByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsPendingUploadByCompany(GalneRen.Portal.Enums.PortalRowStatus venmenmPortalRowStatus, int vintFKCompany, ref IXVENOR.Datasets.Extended.dstxPortalDepartment.vwPortalDepartmentDataTable rdtPortalDepartment)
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
                strSQLStatement = "spxSelectPortalDepartmentPendingUploadByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = (int)venmenmPortalRowStatus;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalDepartment.Load(cmd.ExecuteReader());

                if (rdtPortalDepartment.Rows.Count == 0)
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
        // Runs spxSelectPortalDepartmentByCompanyWhereNotDoNothing
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsPendingUploadByCompanyWhereDoNothing(int vintFKCompany, ref IXVENOR.Datasets.Extended.dstxPortalDepartment.vwPortalDepartmentDataTable rdtPortalDepartment)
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
                strSQLStatement = "spxSelectPortalDepartmentByCompanyWhereNotDoNothing";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;
                cmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = (Int32)clsEnum.enmPortalRowStatus.DoNothing;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalDepartment.Load(cmd.ExecuteReader());

                if (rdtPortalDepartment.Rows.Count == 0)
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
        // Runs spxSelectAllPortalDepartmentByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsByCompany(int vintFKCompany, ref IXVENOR.Datasets.Extended.dstxPortalDepartment.vwPortalDepartmentDataTable rdtPortalDepartment)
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
                strSQLStatement = "spxSelectAllPortalDepartmentByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalDepartment.Load(cmd.ExecuteReader());

                if (rdtPortalDepartment.Rows.Count == 0)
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
