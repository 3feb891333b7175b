using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the AccountBureau table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALAccountBureau
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one AccountBureau record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstAccountBureau.tblAccountBureauDataTable rdtAccountBureau)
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
                strSQLStatement = "spSelect1AccountBureau";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAccountBureau.Load(cmd.ExecuteReader());

                if (rdtAccountBureau.Rows.Count == 0)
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
        // Select one AccountBureau record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.AccountBureau> rlsAccountBureau)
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
                strSQLStatement = "spSelect1AccountBureau";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsAccountBureau);

                if (rlsAccountBureau.Count == 0)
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
        // Select all AccountBureau records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstAccountBureau.tblAccountBureauDataTable rdtAccountBureau)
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
                strSQLStatement = "spSelectAllAccountBureau";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAccountBureau.Load(cmd.ExecuteReader());

                if (rdtAccountBureau.Rows.Count == 0)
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
        // Select all AccountBureau records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref List<IXVENOR.Lists.Table.AccountBureau> rlsAccountBureau)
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
                strSQLStatement = "spSelectAllAccountBureau";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsAccountBureau);

                if (rlsAccountBureau.Count == 0)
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
        // Delete one AccountBureau record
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
                strSQLStatement = "spDelete1AccountBureau";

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
        // Delete all AccountBureau records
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
                strSQLStatement = "spDeleteAllAccountBureau";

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
        // Insert a AccountBureau record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstAccountBureau.tblAccountBureauRow vdrAccountBureau, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALAccountBureauParameter objclsDALAccountBureauParameter = new clsDALAccountBureauParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAccountBureau";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountBureauParameter.SetParameter(ref cmd, vdrAccountBureau, clsEnum.enmSQLOperation.Insert);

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
        // Insert a AccountBureau record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.AccountBureau vobjAccountBureau, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALAccountBureauParameter objclsDALAccountBureauParameter = new clsDALAccountBureauParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAccountBureau";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountBureauParameter.SetParameter(ref cmd, vobjAccountBureau, clsEnum.enmSQLOperation.Insert);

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
        // Insert a AccountBureau record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstAccountBureau.tblAccountBureauRow vdrAccountBureau, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALAccountBureauParameter objclsDALAccountBureauParameter = new clsDALAccountBureauParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAccountBureau";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountBureauParameter.SetParameter(ref cmd, vdrAccountBureau, clsEnum.enmSQLOperation.Insert);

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
        // Insert a AccountBureau record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.AccountBureau vobjAccountBureau, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALAccountBureauParameter objclsDALAccountBureauParameter = new clsDALAccountBureauParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertAccountBureau";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountBureauParameter.SetParameter(ref cmd, vobjAccountBureau, clsEnum.enmSQLOperation.Insert);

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
        // Update a AccountBureau record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstAccountBureau.tblAccountBureauRow vdrAccountBureau)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAccountBureauParameter objclsDALAccountBureauParameter = new clsDALAccountBureauParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAccountBureau";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountBureauParameter.SetParameter(ref cmd, vdrAccountBureau, clsEnum.enmSQLOperation.Update);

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
        // Update a AccountBureau record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.AccountBureau vobjAccountBureau)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAccountBureauParameter objclsDALAccountBureauParameter = new clsDALAccountBureauParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAccountBureau";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountBureauParameter.SetParameter(ref cmd, vobjAccountBureau, clsEnum.enmSQLOperation.Update);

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
        // Update a AccountBureau record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstAccountBureau.tblAccountBureauRow vdrAccountBureau, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAccountBureauParameter objclsDALAccountBureauParameter = new clsDALAccountBureauParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAccountBureau";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountBureauParameter.SetParameter(ref cmd, vdrAccountBureau, clsEnum.enmSQLOperation.Update);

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
        // Update a AccountBureau record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.AccountBureau vobjAccountBureau, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALAccountBureauParameter objclsDALAccountBureauParameter = new clsDALAccountBureauParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateAccountBureau";

                cmd.CommandText = strSQLStatement;
                objclsDALAccountBureauParameter.SetParameter(ref cmd, vobjAccountBureau, clsEnum.enmSQLOperation.Update);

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
        // Runs spSelectByFKForAccountBureauByAccount
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKAccount(int vintFK, ref IXVENOR.Datasets.Standard.dstAccountBureau.tblAccountBureauDataTable rdtAccountBureau)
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
                strSQLStatement = "spSelectByFKForAccountBureauByAccount";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAccountBureau.Load(cmd.ExecuteReader());

                if (rdtAccountBureau.Rows.Count == 0)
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
        // Runs spSelectByFKForAccountBureauByBureau
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKBureau(int vintFK, ref IXVENOR.Datasets.Standard.dstAccountBureau.tblAccountBureauDataTable rdtAccountBureau)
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
                strSQLStatement = "spSelectByFKForAccountBureauByBureau";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAccountBureau.Load(cmd.ExecuteReader());

                if (rdtAccountBureau.Rows.Count == 0)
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
        } //SelectByFKBureau()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForAccountBureauByAccountBureauPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKAccountBureauPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstAccountBureau.tblAccountBureauDataTable rdtAccountBureau)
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
                strSQLStatement = "spSelectByFKForAccountBureauByAccountBureauPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtAccountBureau.Load(cmd.ExecuteReader());

                if (rdtAccountBureau.Rows.Count == 0)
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
        } //SelectByFKAccountBureauPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForAccountBureauByAccount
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
                strSQLStatement = "spDeleteByFKForAccountBureauByAccount";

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
        // Runs spDeleteByFKForAccountBureauByBureau
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKBureau(int vintFK)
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
                strSQLStatement = "spDeleteByFKForAccountBureauByBureau";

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
        } //DeleteByFKBureau()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForAccountBureauByAccountBureauPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKAccountBureauPreviousYear(int vintFK)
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
                strSQLStatement = "spDeleteByFKForAccountBureauByAccountBureauPreviousYear";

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
        } //DeleteByFKAccountBureauPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Moves the rows the command returns into AccountBureau objects
        // </summary>
        //------------------------------------------------------------------------
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.AccountBureau> rlsAccountBureau)
        {
            bool blnSuccessful = true;

            try
            {
                SqlDataReader dtrAccountBureau = rcmd.ExecuteReader();
                while (dtrAccountBureau.Read())
                {
                    IXVENOR.Lists.Table.AccountBureau myAccountBureau = new IXVENOR.Lists.Table.AccountBureau();
                    myAccountBureau.lngPKAccountBureau = (int)dtrAccountBureau["lngPKAccountBureau"];
                    myAccountBureau.lngFKAccount = (int)dtrAccountBureau["lngFKAccount"];
                    myAccountBureau.lngFKBureau = (int)dtrAccountBureau["lngFKBureau"];
                    myAccountBureau.lngFKAccountBureauPreviousYear = (int)dtrAccountBureau["lngFKAccountBureauPreviousYear"];

                    rlsAccountBureau.Add(myAccountBureau);
                }
                dtrAccountBureau.Close();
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
