using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the Company table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALCompany
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one Company record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPKCompany, ref IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable rdtCompany)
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
                strSQLStatement = "spSelect1Company";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPKCompany;

                cmd.Connection = cnn;

                cnn.Open();
                rdtCompany.Load(cmd.ExecuteReader());

                if (rdtCompany.Rows.Count == 0)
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
        // Runs spxSelectCompanyByGlobalId
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectCompanyByGlobalId(string vstrGlobalId, ref IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable rdtCompany)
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
                strSQLStatement = "spxSelectCompanyByGlobalId";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@strGlobalId", SqlDbType.VarChar).Value = vstrGlobalId;

                cmd.Connection = cnn;

                cnn.Open();
                rdtCompany.Load(cmd.ExecuteReader());

                if (rdtCompany.Rows.Count == 0)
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
        } //SelectCompanyByGlobalId()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectByWPKCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByWPKCompany(int vintWPK, ref IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable rdtCompany)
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
                strSQLStatement = "spxSelectByWPKCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngWPK", SqlDbType.Int).Value = vintWPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtCompany.Load(cmd.ExecuteReader());

                if (rdtCompany.Rows.Count == 0)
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
        } //SelectByWPKCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a Company record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow vdrCompany, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALCompanyParameter objclsDALCompanyParameter = new clsDALCompanyParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertCompany";

                cmd.CommandText = strSQLStatement;
                objclsDALCompanyParameter.SetParameter(ref cmd, vdrCompany, clsEnum.enmSQLOperation.Insert);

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
        // Insert a Company record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow vdrCompany, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALCompanyParameter objclsDALCompanyParameter = new clsDALCompanyParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertCompany";

                cmd.CommandText = strSQLStatement;
                objclsDALCompanyParameter.SetParameter(ref cmd, vdrCompany, clsEnum.enmSQLOperation.Insert);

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
        // Update a Company record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow vdrCompany)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALCompanyParameter objclsDALCompanyParameter = new clsDALCompanyParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateCompany";

                cmd.CommandText = strSQLStatement;
                objclsDALCompanyParameter.SetParameter(ref cmd, vdrCompany, clsEnum.enmSQLOperation.Update);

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
        // Update a Company record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstCompany.tblCompanyRow vdrCompany, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALCompanyParameter objclsDALCompanyParameter = new clsDALCompanyParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateCompany";

                cmd.CommandText = strSQLStatement;
                objclsDALCompanyParameter.SetParameter(ref cmd, vdrCompany, clsEnum.enmSQLOperation.Update);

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
        // Runs spxSelectIRPaymentsTotalsUsingtblSelectionKey
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectIRPaymentsTotalsUsingtblSelectionKey(ref IXVENOR.Datasets.Extended.dstxSelectIRPaymentsTotalsUsingtblSelectionKey.spxSelectIRPaymentsTotalsUsingtblSelectionKeyDataTable rdtSelectIRPaymentsTotalsUsingtblSelectionKey, GalneRen.Payroll.clsSelectionIRRemittance vobjSelectionIRRemittance)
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
                strSQLStatement = "spxSelectIRPaymentsTotalsUsingtblSelectionKey";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vobjSelectionIRRemittance.intFKCompany;
                cmd.Parameters.Add("@lngFKDivision", SqlDbType.Int).Value = vobjSelectionIRRemittance.intFKDivision;
                cmd.Parameters.Add("@lngFKDepartment", SqlDbType.Int).Value = vobjSelectionIRRemittance.intFKDepartment;
                cmd.Parameters.Add("@lngFKLocation", SqlDbType.Int).Value = vobjSelectionIRRemittance.intFKLocation;
                cmd.Parameters.Add("@lngenmPayFrequency", SqlDbType.Int).Value = (int)vobjSelectionIRRemittance.enmPayFrequency;
                cmd.Parameters.Add("@lngStartPayPeriod", SqlDbType.Int).Value = vobjSelectionIRRemittance.intStartPayPeriod;
                cmd.Parameters.Add("@lngEndPayPeriod", SqlDbType.Int).Value = vobjSelectionIRRemittance.intEndPayPeriod;
                cmd.Parameters.Add("@lngFKUser", SqlDbType.Int).Value = vobjSelectionIRRemittance.intFKUser;
                cmd.Parameters.Add("@strCompanyPKs", SqlDbType.VarChar).Value = vobjSelectionIRRemittance.strCompanyPKs;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectIRPaymentsTotalsUsingtblSelectionKey.Load(cmd.ExecuteReader());

                if (rdtSelectIRPaymentsTotalsUsingtblSelectionKey.Rows.Count == 0)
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
        } //SelectIRPaymentsTotalsUsingtblSelectionKey()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectSubContractorTotalsUsingtblSelectionKey
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectSubContractorTotalsUsingtblSelectionKey(ref IXVENOR.Datasets.Extended.dstxSelectSubContractorTotalsUsingtblSelectionKey.spxSelectSubContractorTotalsUsingtblSelectionKeyDataTable rdtSelectSubContractorTotalsUsingtblSelectionKey, int vintStartPeriod, int vintEndPeriod, int vintFKUser)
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
                strSQLStatement = "spxSelectSubContractorTotalsUsingtblSelectionKey";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngStartPeriod", SqlDbType.Int).Value = vintStartPeriod;
                cmd.Parameters.Add("@lngEndPeriod", SqlDbType.Int).Value = vintEndPeriod;
                cmd.Parameters.Add("@lngFKUser", SqlDbType.Int).Value = vintFKUser;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectSubContractorTotalsUsingtblSelectionKey.Load(cmd.ExecuteReader());

                if (rdtSelectSubContractorTotalsUsingtblSelectionKey.Rows.Count == 0)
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
        } //SelectSubContractorTotalsUsingtblSelectionKey()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectEmploymentAllowanceTotals
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectEmploymentAllowanceTotals(ref IXVENOR.Datasets.Extended.dstxSelectEmploymentAllowanceTotals.spxSelectEmploymentAllowanceTotalsDataTable rdtSelectEmploymentAllowanceTotals, int vintStartPeriod, int vintEndPeriod, int vintFKUser)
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
                strSQLStatement = "spxSelectEmploymentAllowanceTotals";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngStartPeriod", SqlDbType.Int).Value = vintStartPeriod;
                cmd.Parameters.Add("@lngEndPeriod", SqlDbType.Int).Value = vintEndPeriod;
                cmd.Parameters.Add("@lngFKUser", SqlDbType.Int).Value = vintFKUser;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectEmploymentAllowanceTotals.Load(cmd.ExecuteReader());

                if (rdtSelectEmploymentAllowanceTotals.Rows.Count == 0)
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
        } //SelectEmploymentAllowanceTotals()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectAllCompanyReportHMRCRemittance
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRowsReportHMRCRemittance(ref System.Data.DataTable rdtDataTable, GalneRen.Payroll.clsSelectionIRRemittance vobjSelectionIRRemittance)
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
                strSQLStatement = "spxSelectAllCompanyReportHMRCRemittance";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vobjSelectionIRRemittance.intFKCompany;
                cmd.Parameters.Add("@lngFKDivision", SqlDbType.Int).Value = vobjSelectionIRRemittance.intFKDivision;
                cmd.Parameters.Add("@lngFKDepartment", SqlDbType.Int).Value = vobjSelectionIRRemittance.intFKDepartment;
                cmd.Parameters.Add("@lngFKLocation", SqlDbType.Int).Value = vobjSelectionIRRemittance.intFKLocation;
                cmd.Parameters.Add("@lngenmPayFrequency", SqlDbType.Int).Value = (int)vobjSelectionIRRemittance.enmPayFrequency;
                cmd.Parameters.Add("@lngStartPayPeriod", SqlDbType.Int).Value = vobjSelectionIRRemittance.intStartPayPeriod;
                cmd.Parameters.Add("@lngEndPayPeriod", SqlDbType.Int).Value = vobjSelectionIRRemittance.intEndPayPeriod;
                cmd.Parameters.Add("@lngFKUser", SqlDbType.Int).Value = vobjSelectionIRRemittance.intFKUser;
                cmd.Parameters.Add("@strCompanyPKs", SqlDbType.VarChar).Value = vobjSelectionIRRemittance.strCompanyPKs;

                cmd.Connection = cnn;

                cnn.Open();
                rdtDataTable.Load(cmd.ExecuteReader());

                if (rdtDataTable.Rows.Count == 0)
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
        } //SelectRowsReportHMRCRemittance()
        //------------------------------------------------------------------------
        // <summary>
        // Select all Company records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable rdtCompany)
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
                strSQLStatement = "spSelectAllCompany";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtCompany.Load(cmd.ExecuteReader());

                if (rdtCompany.Rows.Count == 0)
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
        // Runs spxSelectCompaniesWithoutPassword
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectCompaniesWithoutPassword(ref IXVENOR.Datasets.Extended.dstxCompaniesWithoutPassword.spxSelectCompaniesWithoutPasswordDataTable rdtSelectCompaniesWithoutPassword)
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
                strSQLStatement = "spxSelectCompaniesWithoutPassword";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectCompaniesWithoutPassword.Load(cmd.ExecuteReader());

                if (rdtSelectCompaniesWithoutPassword.Rows.Count == 0)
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
        } //SelectCompaniesWithoutPassword()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectCompanyOneDirectorEASet
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectCompanyOneDirectorEASet(ref IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable rdtCompany)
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
                strSQLStatement = "spxSelectCompanyOneDirectorEASet";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtCompany.Load(cmd.ExecuteReader());

                if (rdtCompany.Rows.Count == 0)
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
        } //SelectCompanyOneDirectorEASet()
        //------------------------------------------------------------------------
        // <summary>
        // Runs qrySelectCompanyModePayPeriod
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectCompanyModePayPeriod(string vstrPayFrequency, int vintPKCompany, ref int rintPayPeriod)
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
                strSQLStatement = "qrySelectCompanyModePayPeriod";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@strPayFrequency", SqlDbType.VarChar).Value = vstrPayFrequency;
                cmd.Parameters.Add("@lngPKCompany", SqlDbType.Int).Value = vintPKCompany;

                cmd.Connection = cnn;

                cnn.Open();
                object objResult = cmd.ExecuteScalar();
                if (objResult != null && objResult != DBNull.Value)
                {
                    rintPayPeriod = Convert.ToInt32(objResult);
                }
                else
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
        } //SelectCompanyModePayPeriod()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectCompanyCompaniesByUserAndSection
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectCompaniesByUserAndSection(int vintFKSection, int vintFKUser, ref IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable rdtCompany)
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
                strSQLStatement = "spxSelectCompanyCompaniesByUserAndSection";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKSection", SqlDbType.Int).Value = vintFKSection;
                cmd.Parameters.Add("@lngFKUser", SqlDbType.Int).Value = vintFKUser;

                cmd.Connection = cnn;

                cnn.Open();
                rdtCompany.Load(cmd.ExecuteReader());

                if (rdtCompany.Rows.Count == 0)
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
        } //SelectCompaniesByUserAndSection()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForCompanyByPortalSynchronisation
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumPortalSynchronisation(int vintValue, ref IXVENOR.Datasets.Standard.dstCompany.tblCompanyDataTable rdtCompany)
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
                strSQLStatement = "spSelectByEnumForCompanyByPortalSynchronisation";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtCompany.Load(cmd.ExecuteReader());

                if (rdtCompany.Rows.Count == 0)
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
        } //SelectByEnumPortalSynchronisation()
    }
}
