using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the AccountCompany table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALAccountCompany
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one AccountCompany record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstAccountCompany.tblAccountCompanyDataTable rdtAccountCompany)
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
                strSQLStatement = "spSelect1AccountCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAccountCompany.Load(cmd.ExecuteReader());

                if (rdtAccountCompany.Rows.Count == 0)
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
        // Select one AccountCompany record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.AccountCompany> rlsAccountCompany)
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
                strSQLStatement = "spSelect1AccountCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsAccountCompany);

                if (rlsAccountCompany.Count == 0)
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
        // Select all AccountCompany records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstAccountCompany.tblAccountCompanyDataTable rdtAccountCompany)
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
                strSQLStatement = "spSelectAllAccountCompany";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAccountCompany.Load(cmd.ExecuteReader());

                if (rdtAccountCompany.Rows.Count == 0)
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
        // Select all AccountCompany records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref List<IXVENOR.Lists.Table.AccountCompany> rlsAccountCompany)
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
                strSQLStatement = "spSelectAllAccountCompany";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsAccountCompany);

                if (rlsAccountCompany.Count == 0)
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
        // Delete one AccountCompany record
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
                strSQLStatement = "spDelete1AccountCompany";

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
        // Delete all AccountCompany records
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
                strSQLStatement = "spDeleteAllAccountCompany";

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
        // Insert a AccountCompany record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstAccountCompany.tblAccountCompanyRow vdrAccountCompany, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALAccountCompanyParameter objclsDALAccountCompanyParameter = new clsDALAccountCompanyParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAccountCompany";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountCompanyParameter.SetParameter(ref cmd, vdrAccountCompany, clsEnum.enmSQLOperation.Insert);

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
        // Insert a AccountCompany record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.AccountCompany vobjAccountCompany, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALAccountCompanyParameter objclsDALAccountCompanyParameter = new clsDALAccountCompanyParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAccountCompany";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountCompanyParameter.SetParameter(ref cmd, vobjAccountCompany, clsEnum.enmSQLOperation.Insert);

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
        // Insert a AccountCompany record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstAccountCompany.tblAccountCompanyRow vdrAccountCompany, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALAccountCompanyParameter objclsDALAccountCompanyParameter = new clsDALAccountCompanyParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAccountCompany";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountCompanyParameter.SetParameter(ref cmd, vdrAccountCompany, clsEnum.enmSQLOperation.Insert);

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
        // Insert a AccountCompany record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.AccountCompany vobjAccountCompany, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALAccountCompanyParameter objclsDALAccountCompanyParameter = new clsDALAccountCompanyParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAccountCompany";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountCompanyParameter.SetParameter(ref cmd, vobjAccountCompany, clsEnum.enmSQLOperation.Insert);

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
        // Update a AccountCompany record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstAccountCompany.tblAccountCompanyRow vdrAccountCompany)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAccountCompanyParameter objclsDALAccountCompanyParameter = new clsDALAccountCompanyParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAccountCompany";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountCompanyParameter.SetParameter(ref cmd, vdrAccountCompany, clsEnum.enmSQLOperation.Update);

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
        // Update a AccountCompany record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.AccountCompany vobjAccountCompany)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAccountCompanyParameter objclsDALAccountCompanyParameter = new clsDALAccountCompanyParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAccountCompany";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountCompanyParameter.SetParameter(ref cmd, vobjAccountCompany, clsEnum.enmSQLOperation.Update);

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
        // Update a AccountCompany record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstAccountCompany.tblAccountCompanyRow vdrAccountCompany, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAccountCompanyParameter objclsDALAccountCompanyParameter = new clsDALAccountCompanyParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAccountCompany";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountCompanyParameter.SetParameter(ref cmd, vdrAccountCompany, clsEnum.enmSQLOperation.Update);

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
        // Update a AccountCompany record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.AccountCompany vobjAccountCompany, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAccountCompanyParameter objclsDALAccountCompanyParameter = new clsDALAccountCompanyParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAccountCompany";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountCompanyParameter.SetParameter(ref cmd, vobjAccountCompany, clsEnum.enmSQLOperation.Update);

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
        // Runs spSelectByFKForAccountCompanyByAccount
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKAccount(int vintFK, ref IXVENOR.Datasets.Standard.dstAccountCompany.tblAccountCompanyDataTable rdtAccountCompany)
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
                strSQLStatement = "spSelectByFKForAccountCompanyByAccount";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAccountCompany.Load(cmd.ExecuteReader());

                if (rdtAccountCompany.Rows.Count == 0)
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
        } //SelectByFKAccount()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForAccountCompanyByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKCompany(int vintFK, ref IXVENOR.Datasets.Standard.dstAccountCompany.tblAccountCompanyDataTable rdtAccountCompany)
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
                strSQLStatement = "spSelectByFKForAccountCompanyByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAccountCompany.Load(cmd.ExecuteReader());

                if (rdtAccountCompany.Rows.Count == 0)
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
        } //SelectByFKCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForAccountCompanyByAccountCompanyPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKAccountCompanyPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstAccountCompany.tblAccountCompanyDataTable rdtAccountCompany)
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
                strSQLStatement = "spSelectByFKForAccountCompanyByAccountCompanyPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAccountCompany.Load(cmd.ExecuteReader());

                if (rdtAccountCompany.Rows.Count == 0)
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
        } //SelectByFKAccountCompanyPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForAccountCompanyByAccount
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKAccount(int vintFK)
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
                strSQLStatement = "spDeleteByFKForAccountCompanyByAccount";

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
        } //DeleteByFKAccount()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForAccountCompanyByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKCompany(int vintFK)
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
                strSQLStatement = "spDeleteByFKForAccountCompanyByCompany";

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
        } //DeleteByFKCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForAccountCompanyByAccountCompanyPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKAccountCompanyPreviousYear(int vintFK)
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
                strSQLStatement = "spDeleteByFKForAccountCompanyByAccountCompanyPreviousYear";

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
        } //DeleteByFKAccountCompanyPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Moves the rows the command returns into AccountCompany objects
        // </summary>
        //------------------------------------------------------------------------
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.AccountCompany> rlsAccountCompany)
        {
            bool blnSuccessful = true;

            try
            {
                SqlDataReader dtrAccountCompany = rcmd.ExecuteReader();
                while (dtrAccountCompany.Read())
                {
                    IXVENOR.Lists.Table.AccountCompany myAccountCompany = new IXVENOR.Lists.Table.AccountCompany();
                    myAccountCompany.lngPKAccountCompany = (int)dtrAccountCompany["lngPKAccountCompany"];
                    myAccountCompany.lngFKAccount = (int)dtrAccountCompany["lngFKAccount"];
                    myAccountCompany.lngFKCompany = (int)dtrAccountCompany["lngFKCompany"];
                    myAccountCompany.lngFKAccountCompanyPreviousYear = (int)dtrAccountCompany["lngFKAccountCompanyPreviousYear"];

                    rlsAccountCompany.Add(myAccountCompany);
                }
                dtrAccountCompany.Close();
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
