using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the CompanyExtension table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALCompanyExtension
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one CompanyExtension record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionDataTable rdtCompanyExtension)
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
                strSQLStatement = "spSelect1CompanyExtension";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtCompanyExtension.Load(cmd.ExecuteReader());

                if (rdtCompanyExtension.Rows.Count == 0)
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
        // Select one CompanyExtension record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.CompanyExtension> rlsCompanyExtension)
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
                strSQLStatement = "spSelect1CompanyExtension";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsCompanyExtension);

                if (rlsCompanyExtension.Count == 0)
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
        // Select all CompanyExtension records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionDataTable rdtCompanyExtension)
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
                strSQLStatement = "spSelectAllCompanyExtension";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtCompanyExtension.Load(cmd.ExecuteReader());

                if (rdtCompanyExtension.Rows.Count == 0)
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
        // Select all CompanyExtension records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref List<IXVENOR.Lists.Table.CompanyExtension> rlsCompanyExtension)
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
                strSQLStatement = "spSelectAllCompanyExtension";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsCompanyExtension);

                if (rlsCompanyExtension.Count == 0)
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
        // Delete one CompanyExtension record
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
                strSQLStatement = "spDelete1CompanyExtension";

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
        // Delete all CompanyExtension records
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
                strSQLStatement = "spDeleteAllCompanyExtension";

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
        // Insert a CompanyExtension record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionRow vdrCompanyExtension, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALCompanyExtensionParameter objclsDALCompanyExtensionParameter = new clsDALCompanyExtensionParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertCompanyExtension";

                cmd.CommandText = strSQLStatement;
                objclsDALCompanyExtensionParameter.SetParameter(ref cmd, vdrCompanyExtension, clsEnum.enmSQLOperation.Insert);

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
        // Insert a CompanyExtension record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.CompanyExtension vobjCompanyExtension, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALCompanyExtensionParameter objclsDALCompanyExtensionParameter = new clsDALCompanyExtensionParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertCompanyExtension";

                cmd.CommandText = strSQLStatement;
                objclsDALCompanyExtensionParameter.SetParameter(ref cmd, vobjCompanyExtension, clsEnum.enmSQLOperation.Insert);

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
        // Insert a CompanyExtension record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionRow vdrCompanyExtension, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALCompanyExtensionParameter objclsDALCompanyExtensionParameter = new clsDALCompanyExtensionParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertCompanyExtension";

                cmd.CommandText = strSQLStatement;
                objclsDALCompanyExtensionParameter.SetParameter(ref cmd, vdrCompanyExtension, clsEnum.enmSQLOperation.Insert);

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
        // Insert a CompanyExtension record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.CompanyExtension vobjCompanyExtension, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALCompanyExtensionParameter objclsDALCompanyExtensionParameter = new clsDALCompanyExtensionParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertCompanyExtension";

                cmd.CommandText = strSQLStatement;
                objclsDALCompanyExtensionParameter.SetParameter(ref cmd, vobjCompanyExtension, clsEnum.enmSQLOperation.Insert);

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
        // Update a CompanyExtension record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionRow vdrCompanyExtension)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALCompanyExtensionParameter objclsDALCompanyExtensionParameter = new clsDALCompanyExtensionParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateCompanyExtension";

                cmd.CommandText = strSQLStatement;
                objclsDALCompanyExtensionParameter.SetParameter(ref cmd, vdrCompanyExtension, clsEnum.enmSQLOperation.Update);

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
        // Update a CompanyExtension record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.CompanyExtension vobjCompanyExtension)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALCompanyExtensionParameter objclsDALCompanyExtensionParameter = new clsDALCompanyExtensionParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateCompanyExtension";

                cmd.CommandText = strSQLStatement;
                objclsDALCompanyExtensionParameter.SetParameter(ref cmd, vobjCompanyExtension, clsEnum.enmSQLOperation.Update);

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
        // Update a CompanyExtension record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionRow vdrCompanyExtension, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALCompanyExtensionParameter objclsDALCompanyExtensionParameter = new clsDALCompanyExtensionParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateCompanyExtension";

                cmd.CommandText = strSQLStatement;
                objclsDALCompanyExtensionParameter.SetParameter(ref cmd, vdrCompanyExtension, clsEnum.enmSQLOperation.Update);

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
        // Update a CompanyExtension record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.CompanyExtension vobjCompanyExtension, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALCompanyExtensionParameter objclsDALCompanyExtensionParameter = new clsDALCompanyExtensionParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateCompanyExtension";

                cmd.CommandText = strSQLStatement;
                objclsDALCompanyExtensionParameter.SetParameter(ref cmd, vobjCompanyExtension, clsEnum.enmSQLOperation.Update);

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
        // Runs spSelectByFKForCompanyExtensionByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKCompany(int vintFK, ref IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionDataTable rdtCompanyExtension)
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
                strSQLStatement = "spSelectByFKForCompanyExtensionByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtCompanyExtension.Load(cmd.ExecuteReader());

                if (rdtCompanyExtension.Rows.Count == 0)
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
        // Runs spSelectByFKForCompanyExtensionByCompanyExtensionPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKCompanyExtensionPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstCompanyExtension.tblCompanyExtensionDataTable rdtCompanyExtension)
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
                strSQLStatement = "spSelectByFKForCompanyExtensionByCompanyExtensionPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtCompanyExtension.Load(cmd.ExecuteReader());

                if (rdtCompanyExtension.Rows.Count == 0)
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
        } //SelectByFKCompanyExtensionPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForCompanyExtensionByCompany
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
                strSQLStatement = "spDeleteByFKForCompanyExtensionByCompany";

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
        // Runs spDeleteByFKForCompanyExtensionByCompanyExtensionPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKCompanyExtensionPreviousYear(int vintFK)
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
                strSQLStatement = "spDeleteByFKForCompanyExtensionByCompanyExtensionPreviousYear";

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
        } //DeleteByFKCompanyExtensionPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Moves the rows the command returns into CompanyExtension objects
        // </summary>
        //------------------------------------------------------------------------
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.CompanyExtension> rlsCompanyExtension)
        {
            bool blnSuccessful = true;

            try
            {
                SqlDataReader dtrCompanyExtension = rcmd.ExecuteReader();
                while (dtrCompanyExtension.Read())
                {
                    IXVENOR.Lists.Table.CompanyExtension myCompanyExtension = new IXVENOR.Lists.Table.CompanyExtension();
                    myCompanyExtension.lngPKCompanyExtension = (int)dtrCompanyExtension["lngPKCompanyExtension"];
                    myCompanyExtension.lngFKCompany = (int)dtrCompanyExtension["lngFKCompany"];
                    myCompanyExtension.lngAutoRepPayFreq = (int)dtrCompanyExtension["lngAutoRepPayFreq"];
                    myCompanyExtension.lngAutoRepPayPeriod = (int)dtrCompanyExtension["lngAutoRepPayPeriod"];
                    myCompanyExtension.blnPayslip = (bool)dtrCompanyExtension["blnPayslip"];
                    myCompanyExtension.blnCalculationAudit = (bool)dtrCompanyExtension["blnCalculationAudit"];
                    myCompanyExtension.blnEeDetailedAEOs = (bool)dtrCompanyExtension["blnEeDetailedAEOs"];
                    myCompanyExtension.blnEeDecBalances = (bool)dtrCompanyExtension["blnEeDecBalances"];
                    myCompanyExtension.blnEeP11NIC = (bool)dtrCompanyExtension["blnEeP11NIC"];
                    myCompanyExtension.blnEeP11Tax = (bool)dtrCompanyExtension["blnEeP11Tax"];
                    myCompanyExtension.blnEeP11Combo = (bool)dtrCompanyExtension["blnEeP11Combo"];
                    myCompanyExtension.blnEeAbsenceByDate = (bool)dtrCompanyExtension["blnEeAbsenceByDate"];
                    myCompanyExtension.blnEeAbsenceByType = (bool)dtrCompanyExtension["blnEeAbsenceByType"];
                    myCompanyExtension.blnStatutoryYTD = (bool)dtrCompanyExtension["blnStatutoryYTD"];
                    myCompanyExtension.blnTaxYTD = (bool)dtrCompanyExtension["blnTaxYTD"];
                    myCompanyExtension.blnNIYTD = (bool)dtrCompanyExtension["blnNIYTD"];
                    myCompanyExtension.blnStudentLoanYTD = (bool)dtrCompanyExtension["blnStudentLoanYTD"];
                    myCompanyExtension.blnIRRemittance = (bool)dtrCompanyExtension["blnIRRemittance"];
                    myCompanyExtension.blnIRRemittanceYTD = (bool)dtrCompanyExtension["blnIRRemittanceYTD"];
                    myCompanyExtension.blnAddDedAnalysis = (bool)dtrCompanyExtension["blnAddDedAnalysis"];
                    myCompanyExtension.blnAddDedAnalysisYTD = (bool)dtrCompanyExtension["blnAddDedAnalysisYTD"];
                    myCompanyExtension.blnPayrollSummary = (bool)dtrCompanyExtension["blnPayrollSummary"];
                    myCompanyExtension.blnPayrollSummaryYTD = (bool)dtrCompanyExtension["blnPayrollSummaryYTD"];
                    myCompanyExtension.blnCompDivDepLocTotals = (bool)dtrCompanyExtension["blnCompDivDepLocTotals"];
                    myCompanyExtension.blnCompDivDepLocTotalsYTD = (bool)dtrCompanyExtension["blnCompDivDepLocTotalsYTD"];
                    myCompanyExtension.blnPensionSummary = (bool)dtrCompanyExtension["blnPensionSummary"];
                    myCompanyExtension.blnPensionSummaryYTD = (bool)dtrCompanyExtension["blnPensionSummaryYTD"];
                    myCompanyExtension.blnPensionDetails = (bool)dtrCompanyExtension["blnPensionDetails"];
                    myCompanyExtension.blnPensionDetailsYTD = (bool)dtrCompanyExtension["blnPensionDetailsYTD"];
                    myCompanyExtension.blnPaymentSummary = (bool)dtrCompanyExtension["blnPaymentSummary"];
                    myCompanyExtension.blnAbsenceByPayPeriod = (bool)dtrCompanyExtension["blnAbsenceByPayPeriod"];
                    myCompanyExtension.blnAbsenceByPayPeriodYTD = (bool)dtrCompanyExtension["blnAbsenceByPayPeriodYTD"];
                    myCompanyExtension.blnCoinAnalysis = (bool)dtrCompanyExtension["blnCoinAnalysis"];
                    myCompanyExtension.blnCashReceiptList = (bool)dtrCompanyExtension["blnCashReceiptList"];
                    myCompanyExtension.blnAverageHours = (bool)dtrCompanyExtension["blnAverageHours"];
                    myCompanyExtension.blnHolidayCredits = (bool)dtrCompanyExtension["blnHolidayCredits"];
                    myCompanyExtension.blnDetailedHolidayCredits = (bool)dtrCompanyExtension["blnDetailedHolidayCredits"];
                    myCompanyExtension.blnBACSAuthorisation = (bool)dtrCompanyExtension["blnBACSAuthorisation"];
                    myCompanyExtension.blnDepartmentalCosting = (bool)dtrCompanyExtension["blnDepartmentalCosting"];
                    myCompanyExtension.blnDepartmentalCostingTotals = (bool)dtrCompanyExtension["blnDepartmentalCostingTotals"];
                    myCompanyExtension.blnEeCostReport = (bool)dtrCompanyExtension["blnEeCostReport"];
                    myCompanyExtension.blnPensionYTDSummary = (bool)dtrCompanyExtension["blnPensionYTDSummary"];
                    myCompanyExtension.blnReconcilliationReport = (bool)dtrCompanyExtension["blnReconcilliationReport"];
                    myCompanyExtension.blnPayslipSummary = (bool)dtrCompanyExtension["blnPayslipSummary"];
                    myCompanyExtension.blnEeAddressList = (bool)dtrCompanyExtension["blnEeAddressList"];
                    myCompanyExtension.dblContractorUTR = (double)dtrCompanyExtension["dblContractorUTR"];
                    myCompanyExtension.lngNextCISDue = (int)dtrCompanyExtension["lngNextCISDue"];
                    myCompanyExtension.lngCostings = (int)dtrCompanyExtension["lngCostings"];
                    myCompanyExtension.blnShowRetainedHolidayPay = (bool)dtrCompanyExtension["blnShowRetainedHolidayPay"];
                    myCompanyExtension.blnBACSListDates = (bool)dtrCompanyExtension["blnBACSListDates"];
                    myCompanyExtension.blnEmployeeList = (bool)dtrCompanyExtension["blnEmployeeList"];
                    myCompanyExtension.blnChequeList = (bool)dtrCompanyExtension["blnChequeList"];
                    myCompanyExtension.blnBACSList = (bool)dtrCompanyExtension["blnBACSList"];
                    myCompanyExtension.blnEmployeeDetailList = (bool)dtrCompanyExtension["blnEmployeeDetailList"];
                    myCompanyExtension.blnAEOSummary = (bool)dtrCompanyExtension["blnAEOSummary"];
                    myCompanyExtension.blnAutopayList = (bool)dtrCompanyExtension["blnAutopayList"];
                    myCompanyExtension.lngFKCompanyExtensionPreviousYear = (int)dtrCompanyExtension["lngFKCompanyExtensionPreviousYear"];

                    rlsCompanyExtension.Add(myCompanyExtension);
                }
                dtrCompanyExtension.Close();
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
