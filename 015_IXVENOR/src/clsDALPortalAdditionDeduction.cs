using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the PortalAdditionDeduction view
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALPortalAdditionDeduction
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one PortalAdditionDeduction record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Extended.dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable rdtPortalAdditionDeduction)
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
                strSQLStatement = "spxSelectPortalAdditionDeduction";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalAdditionDeduction.Load(cmd.ExecuteReader());

                if (rdtPortalAdditionDeduction.Rows.Count == 0)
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
        // Select all PortalAdditionDeduction records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Extended.dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable rdtPortalAdditionDeduction)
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
                strSQLStatement = "spxSelectPortalAdditionDeductionAll";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalAdditionDeduction.Load(cmd.ExecuteReader());

                if (rdtPortalAdditionDeduction.Rows.Count == 0)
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
        // Runs spxSelectPortalAdditionDeductionPendingUpload
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsPendingUpload(GalneRen.Portal.Enums.PortalRowStatus venmenmPortalRowStatus, ref IXVENOR.Datasets.Extended.dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable rdtPortalAdditionDeduction)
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
                strSQLStatement = "spxSelectPortalAdditionDeductionPendingUpload";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = (int)venmenmPortalRowStatus;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalAdditionDeduction.Load(cmd.ExecuteReader());

                if (rdtPortalAdditionDeduction.Rows.Count == 0)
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
        // Runs spxSelectPortalAdditionDeductionPendingUploadWhereParentSent
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsPendingUploadWhereParentSent(GalneRen.Portal.Enums.PortalRowStatus venmenmPortalRowStatus, ref IXVENOR.Datasets.Extended.dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable rdtPortalAdditionDeduction)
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
                strSQLStatement = "spxSelectPortalAdditionDeductionPendingUploadWhereParentSent";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = (int)venmenmPortalRowStatus;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalAdditionDeduction.Load(cmd.ExecuteReader());

                if (rdtPortalAdditionDeduction.Rows.Count == 0)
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
        // Runs spxSelectPortalAdditionDeductionPendingUploadByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsPendingUploadByCompany(GalneRen.Portal.Enums.PortalRowStatus venmenmPortalRowStatus, int vintFKCompany, ref IXVENOR.Datasets.Extended.dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable rdtPortalAdditionDeduction)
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
                strSQLStatement = "spxSelectPortalAdditionDeductionPendingUploadByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = (int)venmenmPortalRowStatus;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalAdditionDeduction.Load(cmd.ExecuteReader());

                if (rdtPortalAdditionDeduction.Rows.Count == 0)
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
        // Runs spxSelectPortalAdditionDeductionByCompanyWhereNotDoNothing
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsPendingUploadByCompanyWhereDoNothing(int vintFKCompany, ref IXVENOR.Datasets.Extended.dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable rdtPortalAdditionDeduction)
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
                strSQLStatement = "spxSelectPortalAdditionDeductionByCompanyWhereNotDoNothing";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;
                cmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = (Int32)clsEnum.enmPortalRowStatus.DoNothing;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalAdditionDeduction.Load(cmd.ExecuteReader());

                if (rdtPortalAdditionDeduction.Rows.Count == 0)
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
        // Runs spxSelectAllPortalAdditionDeductionByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsByCompany(int vintFKCompany, ref IXVENOR.Datasets.Extended.dstxPortalAdditionDeduction.vwPortalAdditionDeductionDataTable rdtPortalAdditionDeduction)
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
                strSQLStatement = "spxSelectAllPortalAdditionDeductionByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalAdditionDeduction.Load(cmd.ExecuteReader());

                if (rdtPortalAdditionDeduction.Rows.Count == 0)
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
