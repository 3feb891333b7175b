using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the Beneficiary table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALBeneficiary
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one Beneficiary record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstBeneficiary.tblBeneficiaryDataTable rdtBeneficiary)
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
                strSQLStatement = "spSelect1Beneficiary";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtBeneficiary.Load(cmd.ExecuteReader());

                if (rdtBeneficiary.Rows.Count == 0)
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
        // Select one Beneficiary record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.Beneficiary> rlsBeneficiary)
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
                strSQLStatement = "spSelect1Beneficiary";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsBeneficiary);

                if (rlsBeneficiary.Count == 0)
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
        // Select all Beneficiary records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstBeneficiary.tblBeneficiaryDataTable rdtBeneficiary)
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
                strSQLStatement = "spSelectAllBeneficiary";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtBeneficiary.Load(cmd.ExecuteReader());

                if (rdtBeneficiary.Rows.Count == 0)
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
        // Select all Beneficiary records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref List<IXVENOR.Lists.Table.Beneficiary> rlsBeneficiary)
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
                strSQLStatement = "spSelectAllBeneficiary";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsBeneficiary);

                if (rlsBeneficiary.Count == 0)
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
        // Delete one Beneficiary record
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteRow(int vintPK)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spDelete1Beneficiary";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();

                if (intNumberOfRecordsAffected == 0)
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
        } //DeleteRow()
        //------------------------------------------------------------------------
        // <summary>
        // Delete all Beneficiary records
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteRows()
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spDeleteAllBeneficiary";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();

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
        } //DeleteRows()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a Beneficiary record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstBeneficiary.tblBeneficiaryRow vdrBeneficiary, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALBeneficiaryParameter objclsDALBeneficiaryParameter = new clsDALBeneficiaryParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertBeneficiary";

                cmd.CommandText = strSQLStatement;
                objclsDALBeneficiaryParameter.SetParameter(ref cmd, vdrBeneficiary, clsEnum.enmSQLOperation.Insert);

                cmd.Connection = cnn;

                cnn.Open();
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();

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
        } //InsertRow()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a Beneficiary record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.Beneficiary vobjBeneficiary, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALBeneficiaryParameter objclsDALBeneficiaryParameter = new clsDALBeneficiaryParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertBeneficiary";

                cmd.CommandText = strSQLStatement;
                objclsDALBeneficiaryParameter.SetParameter(ref cmd, vobjBeneficiary, clsEnum.enmSQLOperation.Insert);

                cmd.Connection = cnn;

                cnn.Open();
                rintPKRowJustInserted = (int)cmd.ExecuteScalar();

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
        } //InsertRow()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a Beneficiary record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstBeneficiary.tblBeneficiaryRow vdrBeneficiary, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALBeneficiaryParameter objclsDALBeneficiaryParameter = new clsDALBeneficiaryParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertBeneficiary";

                cmd.CommandText = strSQLStatement;
                objclsDALBeneficiaryParameter.SetParameter(ref cmd, vdrBeneficiary, clsEnum.enmSQLOperation.Insert);

                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;

                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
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
        } //InsertRow()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a Beneficiary record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.Beneficiary vobjBeneficiary, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALBeneficiaryParameter objclsDALBeneficiaryParameter = new clsDALBeneficiaryParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertBeneficiary";

                cmd.CommandText = strSQLStatement;
                objclsDALBeneficiaryParameter.SetParameter(ref cmd, vobjBeneficiary, clsEnum.enmSQLOperation.Insert);

                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;

                rintPKRowJustInserted = (int)cmd.ExecuteScalar();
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
        } //InsertRow()
        //------------------------------------------------------------------------
        // <summary>
        // Update a Beneficiary record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstBeneficiary.tblBeneficiaryRow vdrBeneficiary)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALBeneficiaryParameter objclsDALBeneficiaryParameter = new clsDALBeneficiaryParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateBeneficiary";

                cmd.CommandText = strSQLStatement;
                objclsDALBeneficiaryParameter.SetParameter(ref cmd, vdrBeneficiary, clsEnum.enmSQLOperation.Update);

                cmd.Connection = cnn;

                cnn.Open();
                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();

                if (intNumberOfRecordsAffected == 0)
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
        } //UpdateRow()
        //------------------------------------------------------------------------
        // <summary>
        // Update a Beneficiary record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.Beneficiary vobjBeneficiary)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALBeneficiaryParameter objclsDALBeneficiaryParameter = new clsDALBeneficiaryParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateBeneficiary";

                cmd.CommandText = strSQLStatement;
                objclsDALBeneficiaryParameter.SetParameter(ref cmd, vobjBeneficiary, clsEnum.enmSQLOperation.Update);

                cmd.Connection = cnn;

                cnn.Open();
                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();

                if (intNumberOfRecordsAffected == 0)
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
        } //UpdateRow()
        //------------------------------------------------------------------------
        // <summary>
        // Update a Beneficiary record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstBeneficiary.tblBeneficiaryRow vdrBeneficiary, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALBeneficiaryParameter objclsDALBeneficiaryParameter = new clsDALBeneficiaryParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateBeneficiary";

                cmd.CommandText = strSQLStatement;
                objclsDALBeneficiaryParameter.SetParameter(ref cmd, vdrBeneficiary, clsEnum.enmSQLOperation.Update);

                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;

                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();

                if (intNumberOfRecordsAffected == 0)
                {
                    blnSuccessful = false;
                }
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
        } //UpdateRow()
        //------------------------------------------------------------------------
        // <summary>
        // Update a Beneficiary record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.Beneficiary vobjBeneficiary, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALBeneficiaryParameter objclsDALBeneficiaryParameter = new clsDALBeneficiaryParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateBeneficiary";

                cmd.CommandText = strSQLStatement;
                objclsDALBeneficiaryParameter.SetParameter(ref cmd, vobjBeneficiary, clsEnum.enmSQLOperation.Update);

                cmd.Connection = rcnn;
                cmd.Transaction = rtrn;

                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();

                if (intNumberOfRecordsAffected == 0)
                {
                    blnSuccessful = false;
                }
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
        } //UpdateRow()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForBeneficiaryByBankAccount
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKBankAccount(int vintFK, ref IXVENOR.Datasets.Standard.dstBeneficiary.tblBeneficiaryDataTable rdtBeneficiary)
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
                strSQLStatement = "spSelectByFKForBeneficiaryByBankAccount";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtBeneficiary.Load(cmd.ExecuteReader());

                if (rdtBeneficiary.Rows.Count == 0)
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
        } //SelectByFKBankAccount()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForBeneficiaryByBeneficiaryType
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKBeneficiaryType(int vintFK, ref IXVENOR.Datasets.Standard.dstBeneficiary.tblBeneficiaryDataTable rdtBeneficiary)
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
                strSQLStatement = "spSelectByFKForBeneficiaryByBeneficiaryType";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtBeneficiary.Load(cmd.ExecuteReader());

                if (rdtBeneficiary.Rows.Count == 0)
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
        } //SelectByFKBeneficiaryType()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForBeneficiaryByBeneficiaryPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKBeneficiaryPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstBeneficiary.tblBeneficiaryDataTable rdtBeneficiary)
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
                strSQLStatement = "spSelectByFKForBeneficiaryByBeneficiaryPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtBeneficiary.Load(cmd.ExecuteReader());

                if (rdtBeneficiary.Rows.Count == 0)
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
        } //SelectByFKBeneficiaryPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForBeneficiaryByPortalRowStatus
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumPortalRowStatus(int vintValue, ref IXVENOR.Datasets.Standard.dstBeneficiary.tblBeneficiaryDataTable rdtBeneficiary)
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
                strSQLStatement = "spSelectByEnumForBeneficiaryByPortalRowStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtBeneficiary.Load(cmd.ExecuteReader());

                if (rdtBeneficiary.Rows.Count == 0)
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
        } //SelectByEnumPortalRowStatus()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectByWPKBeneficiary
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByWPKBeneficiary(int vintWPK, ref IXVENOR.Datasets.Standard.dstBeneficiary.tblBeneficiaryDataTable rdtBeneficiary)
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
                strSQLStatement = "spxSelectByWPKBeneficiary";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngWPK", SqlDbType.Int).Value = vintWPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtBeneficiary.Load(cmd.ExecuteReader());

                if (rdtBeneficiary.Rows.Count == 0)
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
        } //SelectByWPKBeneficiary()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForBeneficiaryByBankAccount
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKBankAccount(int vintFK)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spDeleteByFKForBeneficiaryByBankAccount";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();

                if (intNumberOfRecordsAffected == 0)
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
        } //DeleteByFKBankAccount()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForBeneficiaryByBeneficiaryType
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKBeneficiaryType(int vintFK)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spDeleteByFKForBeneficiaryByBeneficiaryType";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();

                if (intNumberOfRecordsAffected == 0)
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
        } //DeleteByFKBeneficiaryType()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForBeneficiaryByBeneficiaryPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKBeneficiaryPreviousYear(int vintFK)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spDeleteByFKForBeneficiaryByBeneficiaryPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                intNumberOfRecordsAffected = cmd.ExecuteNonQuery();

                if (intNumberOfRecordsAffected == 0)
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
        } //DeleteByFKBeneficiaryPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectBeneficiaryByBeneficiary
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectBeneficiaryByBeneficiary(string vstrBeneficiary, ref IXVENOR.Datasets.Standard.dstBeneficiary.tblBeneficiaryDataTable rdtBeneficiary)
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
                strSQLStatement = "spxSelectBeneficiaryByBeneficiary";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@strBeneficiary", SqlDbType.VarChar).Value = vstrBeneficiary;

                cmd.Connection = cnn;

                cnn.Open();
                rdtBeneficiary.Load(cmd.ExecuteReader());

                if (rdtBeneficiary.Rows.Count == 0)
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
        } //SelectBeneficiaryByBeneficiary()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectBeneficiaryByPKPay
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectBeneficiaryByPKPay(int vintPKPay, ref IXVENOR.Datasets.Standard.dstBeneficiary.tblBeneficiaryDataTable rdtBeneficiary)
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
                strSQLStatement = "spxSelectBeneficiaryByPKPay";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKPay", SqlDbType.Int).Value = vintPKPay;

                cmd.Connection = cnn;

                cnn.Open();
                rdtBeneficiary.Load(cmd.ExecuteReader());

                if (rdtBeneficiary.Rows.Count == 0)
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
        } //SelectBeneficiaryByPKPay()
        //------------------------------------------------------------------------
        // <summary>
        // Moves the rows the command returns into Beneficiary objects
        // </summary>
        //------------------------------------------------------------------------
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.Beneficiary> rlsBeneficiary)
        {
            bool blnSuccessful = true;

            try
            {
                SqlDataReader dtrBeneficiary = rcmd.ExecuteReader();
                while (dtrBeneficiary.Read())
                {
                    IXVENOR.Lists.Table.Beneficiary myBeneficiary = new IXVENOR.Lists.Table.Beneficiary();
                    myBeneficiary.lngPKBeneficiary = (int)dtrBeneficiary["lngPKBeneficiary"];
                    myBeneficiary.lngFKBankAccount = (int)dtrBeneficiary["lngFKBankAccount"];
                    myBeneficiary.blnPensions = (bool)dtrBeneficiary["blnPensions"];
                    myBeneficiary.strBeneficiary = dtrBeneficiary["strBeneficiary"].ToString();
                    myBeneficiary.strAddress1 = dtrBeneficiary["strAddress1"].ToString();
                    myBeneficiary.strAddress2 = dtrBeneficiary["strAddress2"].ToString();
                    myBeneficiary.strAddress3 = dtrBeneficiary["strAddress3"].ToString();
                    myBeneficiary.strAddress4 = dtrBeneficiary["strAddress4"].ToString();
                    myBeneficiary.strPostcode = dtrBeneficiary["strPostcode"].ToString();
                    myBeneficiary.strPhoneNumber = dtrBeneficiary["strPhoneNumber"].ToString();
                    myBeneficiary.strEmail = dtrBeneficiary["strEmail"].ToString();
                    myBeneficiary.blnDefaultRecord = (bool)dtrBeneficiary["blnDefaultRecord"];
                    myBeneficiary.strNOWScheme = dtrBeneficiary["strNOWScheme"].ToString();
                    myBeneficiary.strNOWSchemeCategory = dtrBeneficiary["strNOWSchemeCategory"].ToString();
                    myBeneficiary.strNOWPayPointCode = dtrBeneficiary["strNOWPayPointCode"].ToString();
                    myBeneficiary.strNOWEmployerIdentifier = dtrBeneficiary["strNOWEmployerIdentifier"].ToString();
                    myBeneficiary.strNOWSchemeIndicator = dtrBeneficiary["strNOWSchemeIndicator"].ToString();
                    myBeneficiary.strNESTEmployerRef = dtrBeneficiary["strNESTEmployerRef"].ToString();
                    myBeneficiary.lngFKBeneficiaryType = (int)dtrBeneficiary["lngFKBeneficiaryType"];
                    myBeneficiary.lngWPKBeneficiary = (int)dtrBeneficiary["lngWPKBeneficiary"];
                    myBeneficiary.lngenmPortalRowStatus = (int)dtrBeneficiary["lngenmPortalRowStatus"];
                    myBeneficiary.blnLocked = (bool)dtrBeneficiary["blnLocked"];
                    myBeneficiary.lngFKBeneficiaryPreviousYear = (int)dtrBeneficiary["lngFKBeneficiaryPreviousYear"];
                    myBeneficiary.strID = dtrBeneficiary["strID"].ToString();

                    rlsBeneficiary.Add(myBeneficiary);
                }
                dtrBeneficiary.Close();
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
        } //End PopulateList
    }
}
