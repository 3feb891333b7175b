using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the Account table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALAccount
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAccountLoginByAccountTypeForCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByAccountTypeForCompany(int vintPKCompany, GalneRen.Payroll.Enums.AccountType venmenmValue, ref IXVENOR.Datasets.Extended.dstxAccountLoginByAccountTypeForCompany.spxSelectAccountLoginByAccountTypeForCompanyDataTable rdtSelectAccountLoginByAccountTypeForCompany)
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
                strSQLStatement = "spxSelectAccountLoginByAccountTypeForCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKCompany", SqlDbType.Int).Value = vintPKCompany;
                cmd.Parameters.Add("@lngenmValue", SqlDbType.Int).Value = (int)venmenmValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectAccountLoginByAccountTypeForCompany.Load(cmd.ExecuteReader());

                if (rdtSelectAccountLoginByAccountTypeForCompany.Rows.Count == 0)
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
        } //SelectByAccountTypeForCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAccountLoginForPortal
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectForPortal(ref IXVENOR.Datasets.Extended.dstxAccountLoginForPortal.spxSelectAccountLoginForPortalDataTable rdtSelectAccountLoginForPortal)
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
                strSQLStatement = "spxSelectAccountLoginForPortal";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectAccountLoginForPortal.Load(cmd.ExecuteReader());

                if (rdtSelectAccountLoginForPortal.Rows.Count == 0)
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
        } //SelectForPortal()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAccountCredentialForPortal
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectCredentialForPortal(ref IXVENOR.Datasets.Standard.dstCredential.tblCredentialDataTable rdtCredential)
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
                strSQLStatement = "spxSelectAccountCredentialForPortal";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtCredential.Load(cmd.ExecuteReader());

                if (rdtCredential.Rows.Count == 0)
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
        } //SelectCredentialForPortal()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAccountsByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAccountsByCompany(int vintFKCompany, ref IXVENOR.Datasets.Extended.dstxSelectAccountsByCompany.spxSelectAccountsByCompanyDataTable rdtSelectAccountsByCompany)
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
                strSQLStatement = "spxSelectAccountsByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectAccountsByCompany.Load(cmd.ExecuteReader());

                if (rdtSelectAccountsByCompany.Rows.Count == 0)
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
        } //SelectAccountsByCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAccountsByBureau
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAccountsByBureau(int vintFKBureau, ref IXVENOR.Datasets.Extended.dstxSelectAccountsByBureau.spxSelectAccountsByBureauDataTable rdtSelectAccountsByBureau)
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
                strSQLStatement = "spxSelectAccountsByBureau";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKBureau", SqlDbType.Int).Value = vintFKBureau;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectAccountsByBureau.Load(cmd.ExecuteReader());

                if (rdtSelectAccountsByBureau.Rows.Count == 0)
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
        } //SelectAccountsByBureau()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAccountsByDB
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectAccountsByDB(ref IXVENOR.Datasets.Extended.dstxSelectAccountsByDB.spxSelectAccountsByDBDataTable rdtSelectAccountsByDB)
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
                strSQLStatement = "spxSelectAccountsByDB";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectAccountsByDB.Load(cmd.ExecuteReader());

                if (rdtSelectAccountsByDB.Rows.Count == 0)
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
        } //SelectAccountsByDB()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPensionSyncIntermediary
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPensionSyncIntermediary(ref IXVENOR.Datasets.Extended.dstxSelectPensionSyncIntermediary.spxSelectPensionSyncIntermediaryDataTable rdtSelectPensionSyncIntermediary)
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
                strSQLStatement = "spxSelectPensionSyncIntermediary";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectPensionSyncIntermediary.Load(cmd.ExecuteReader());

                if (rdtSelectPensionSyncIntermediary.Rows.Count == 0)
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
        } //SelectPensionSyncIntermediary()
        //------------------------------------------------------------------------
        // <summary>
        // Select one Account record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstAccount.tblAccountDataTable rdtAccount)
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
                strSQLStatement = "spSelect1Account";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAccount.Load(cmd.ExecuteReader());

                if (rdtAccount.Rows.Count == 0)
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
        // Select one Account record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.Account> rlsAccount)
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
                strSQLStatement = "spSelect1Account";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsAccount);

                if (rlsAccount.Count == 0)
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
        // Select all Account records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstAccount.tblAccountDataTable rdtAccount)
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
                strSQLStatement = "spSelectAllAccount";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAccount.Load(cmd.ExecuteReader());

                if (rdtAccount.Rows.Count == 0)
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
        // Select all Account records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref List<IXVENOR.Lists.Table.Account> rlsAccount)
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
                strSQLStatement = "spSelectAllAccount";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsAccount);

                if (rlsAccount.Count == 0)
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
        // Delete one Account record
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
                strSQLStatement = "spDelete1Account";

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
        // Delete all Account records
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
                strSQLStatement = "spDeleteAllAccount";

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
        // Insert a Account record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstAccount.tblAccountRow vdrAccount, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALAccountParameter objclsDALAccountParameter = new clsDALAccountParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAccount";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountParameter.SetParameter(ref cmd, vdrAccount, clsEnum.enmSQLOperation.Insert);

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
        // Insert a Account record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.Account vobjAccount, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALAccountParameter objclsDALAccountParameter = new clsDALAccountParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAccount";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountParameter.SetParameter(ref cmd, vobjAccount, clsEnum.enmSQLOperation.Insert);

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
        // Insert a Account record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstAccount.tblAccountRow vdrAccount, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALAccountParameter objclsDALAccountParameter = new clsDALAccountParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAccount";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountParameter.SetParameter(ref cmd, vdrAccount, clsEnum.enmSQLOperation.Insert);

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
        // Insert a Account record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.Account vobjAccount, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALAccountParameter objclsDALAccountParameter = new clsDALAccountParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAccount";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountParameter.SetParameter(ref cmd, vobjAccount, clsEnum.enmSQLOperation.Insert);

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
        // Update a Account record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstAccount.tblAccountRow vdrAccount)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAccountParameter objclsDALAccountParameter = new clsDALAccountParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAccount";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountParameter.SetParameter(ref cmd, vdrAccount, clsEnum.enmSQLOperation.Update);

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
        // Update a Account record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.Account vobjAccount)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAccountParameter objclsDALAccountParameter = new clsDALAccountParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAccount";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountParameter.SetParameter(ref cmd, vobjAccount, clsEnum.enmSQLOperation.Update);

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
        // Update a Account record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstAccount.tblAccountRow vdrAccount, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAccountParameter objclsDALAccountParameter = new clsDALAccountParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAccount";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountParameter.SetParameter(ref cmd, vdrAccount, clsEnum.enmSQLOperation.Update);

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
        // Update a Account record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.Account vobjAccount, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAccountParameter objclsDALAccountParameter = new clsDALAccountParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAccount";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountParameter.SetParameter(ref cmd, vobjAccount, clsEnum.enmSQLOperation.Update);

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
        // Runs spSelectByFKForAccountByCredential
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKCredential(int vintFK, ref IXVENOR.Datasets.Standard.dstAccount.tblAccountDataTable rdtAccount)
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
                strSQLStatement = "spSelectByFKForAccountByCredential";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAccount.Load(cmd.ExecuteReader());

                if (rdtAccount.Rows.Count == 0)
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
        } //SelectByFKCredential()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForAccountByAccountPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKAccountPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstAccount.tblAccountDataTable rdtAccount)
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
                strSQLStatement = "spSelectByFKForAccountByAccountPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAccount.Load(cmd.ExecuteReader());

                if (rdtAccount.Rows.Count == 0)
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
        } //SelectByFKAccountPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForAccountByAccountType
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumAccountType(int vintValue, ref IXVENOR.Datasets.Standard.dstAccount.tblAccountDataTable rdtAccount)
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
                strSQLStatement = "spSelectByEnumForAccountByAccountType";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAccount.Load(cmd.ExecuteReader());

                if (rdtAccount.Rows.Count == 0)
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
        } //SelectByEnumAccountType()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForAccountByCredential
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKCredential(int vintFK)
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
                strSQLStatement = "spDeleteByFKForAccountByCredential";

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
        } //DeleteByFKCredential()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForAccountByAccountPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKAccountPreviousYear(int vintFK)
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
                strSQLStatement = "spDeleteByFKForAccountByAccountPreviousYear";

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
        } //DeleteByFKAccountPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Moves the rows the command returns into Account objects
        // </summary>
        //------------------------------------------------------------------------
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.Account> rlsAccount)
        {
            bool blnSuccessful = true;

            try
            {
                SqlDataReader dtrAccount = rcmd.ExecuteReader();
                while (dtrAccount.Read())
                {
                    IXVENOR.Lists.Table.Account myAccount = new IXVENOR.Lists.Table.Account();
                    myAccount.lngPKAccount = (int)dtrAccount["lngPKAccount"];
                    myAccount.lngFKCredential = (int)dtrAccount["lngFKCredential"];
                    myAccount.lngenmAccountType = (int)dtrAccount["lngenmAccountType"];
                    myAccount.strIdentifier = dtrAccount["strIdentifier"].ToString();
                    myAccount.lngFKAccountPreviousYear = (int)dtrAccount["lngFKAccountPreviousYear"];

                    rlsAccount.Add(myAccount);
                }
                dtrAccount.Close();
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
