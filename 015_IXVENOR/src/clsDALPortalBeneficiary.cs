using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the PortalBeneficiary view
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALPortalBeneficiary
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one PortalBeneficiary record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Extended.dstxPortalBeneficiary.vwPortalBeneficiaryDataTable rdtPortalBeneficiary)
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
                strSQLStatement = "spxSelectPortalBeneficiary";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalBeneficiary.Load(cmd.ExecuteReader());

                if (rdtPortalBeneficiary.Rows.Count == 0)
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
        // Select all PortalBeneficiary records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Extended.dstxPortalBeneficiary.vwPortalBeneficiaryDataTable rdtPortalBeneficiary)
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
                strSQLStatement = "spxSelectPortalBeneficiaryAll";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalBeneficiary.Load(cmd.ExecuteReader());

                if (rdtPortalBeneficiary.Rows.Count == 0)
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
        // Runs spxSelectPortalBeneficiaryPendingUpload
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsPendingUpload(GalneRen.Portal.Enums.PortalRowStatus venmenmPortalRowStatus, ref IXVENOR.Datasets.Extended.dstxPortalBeneficiary.vwPortalBeneficiaryDataTable rdtPortalBeneficiary)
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
                strSQLStatement = "spxSelectPortalBeneficiaryPendingUpload";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenmPortalRowStatus", SqlDbType.Int).Value = (int)venmenmPortalRowStatus;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalBeneficiary.Load(cmd.ExecuteReader());

                if (rdtPortalBeneficiary.Rows.Count == 0)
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
        // Runs spxSelectPortalBeneficiaryPendingUploadWhereNotDoNothing
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsPendingUploadWhereNotDoNothing(ref IXVENOR.Datasets.Extended.dstxPortalBeneficiary.vwPortalBeneficiaryDataTable rdtPortalBeneficiary)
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
                strSQLStatement = "spxSelectPortalBeneficiaryPendingUploadWhereNotDoNothing";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPortalBeneficiary.Load(cmd.ExecuteReader());

                if (rdtPortalBeneficiary.Rows.Count == 0)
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
