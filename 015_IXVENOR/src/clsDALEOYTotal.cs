using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the EOYTotal table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALEOYTotal
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectEOYTotalByFKCompanyAndMonthNumber
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKCompanyAndMonthNumber(int vintFK, int vintMonthPeriod, ref IXVENOR.Datasets.Standard.dstEOYTotal.tblEOYTotalDataTable rdtEOYTotal)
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
                strSQLStatement = "spxSelectEOYTotalByFKCompanyAndMonthNumber";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;
                cmd.Parameters.Add("@lngMonthPeriod", SqlDbType.Int).Value = vintMonthPeriod;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEOYTotal.Load(cmd.ExecuteReader());

                if (rdtEOYTotal.Rows.Count == 0)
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
        } //SelectByFKCompanyAndMonthNumber()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectEOYTotalsCumulativeApprenticeLevyPaidByFKCompanyAndMonthNumberSUM
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectEOYTotalsCumulativeApprenticeLevyPaidByFKCompanyAndMonthNumberSUM(int vintFKCompany, int vintMonthPeriod, ref double rdblSumOfApprenticeLevyPaid)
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
                strSQLStatement = "spxSelectEOYTotalsCumulativeApprenticeLevyPaidByFKCompanyAndMonthNumberSUM";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;
                cmd.Parameters.Add("@lngMonthPeriod", SqlDbType.Int).Value = vintMonthPeriod;

                cmd.Connection = cnn;

                cnn.Open();
                object objResult = cmd.ExecuteScalar();
                if (objResult != null && objResult != DBNull.Value)
                {
                    rdblSumOfApprenticeLevyPaid = Convert.ToDouble(objResult);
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
        } //SelectEOYTotalsCumulativeApprenticeLevyPaidByFKCompanyAndMonthNumberSUM()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectEOYTotalsCumulativeApprenticeLevyCreditByFKCompanyAndMonthNumberSUM
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectEOYTotalsCumulativeApprenticeLevyCreditByFKCompanyAndMonthNumberSUM(int vintFKCompany, int vintMonthPeriod, ref double rdblSumOfApprenticeLevyCredit)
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
                strSQLStatement = "spxSelectEOYTotalsCumulativeApprenticeLevyCreditByFKCompanyAndMonthNumberSUM";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;
                cmd.Parameters.Add("@lngMonthPeriod", SqlDbType.Int).Value = vintMonthPeriod;

                cmd.Connection = cnn;

                cnn.Open();
                object objResult = cmd.ExecuteScalar();
                if (objResult != null && objResult != DBNull.Value)
                {
                    rdblSumOfApprenticeLevyCredit = Convert.ToDouble(objResult);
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
        } //SelectEOYTotalsCumulativeApprenticeLevyCreditByFKCompanyAndMonthNumberSUM()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxUpdateEOYTotalEmploymentAllowanceToZeroWhereUnsettingSubmittedInEPS
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateEmploymentAllowanceToZeroWhereUnsettingSubmittedInEPS(int vintFKUser, ref int rintRecordsUpdated)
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
                strSQLStatement = "spxUpdateEOYTotalEmploymentAllowanceToZeroWhereUnsettingSubmittedInEPS";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKUser", SqlDbType.Int).Value = vintFKUser;

                cmd.Connection = cnn;

                cnn.Open();
                object objResult = cmd.ExecuteScalar();
                if (objResult != null && objResult != DBNull.Value)
                {
                    rintRecordsUpdated = Convert.ToInt32(objResult);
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
        } //UpdateEmploymentAllowanceToZeroWhereUnsettingSubmittedInEPS()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxUpdateEOYTotalCalculatedIRReturnsToZeroWhereUnsettingSubmittedInEPS
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateCalculatedIRReturnsToZeroWhereUnsettingSubmittedInEPS(int vintFKUser, ref int rintRecordsUpdated)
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
                strSQLStatement = "spxUpdateEOYTotalCalculatedIRReturnsToZeroWhereUnsettingSubmittedInEPS";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKUser", SqlDbType.Int).Value = vintFKUser;

                cmd.Connection = cnn;

                cnn.Open();
                object objResult = cmd.ExecuteScalar();
                if (objResult != null && objResult != DBNull.Value)
                {
                    rintRecordsUpdated = Convert.ToInt32(objResult);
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
        } //UpdateCalculatedIRReturnsToZeroWhereUnsettingSubmittedInEPS()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxUpdateEOYTotalClearEmploymentAllowanceForProceedingPeriods
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateClearEmploymentAllowanceForProceedingPeriods(int vintPeriod, int vintFKCompany, ref int rintRecordsUpdated)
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
                strSQLStatement = "spxUpdateEOYTotalClearEmploymentAllowanceForProceedingPeriods";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPeriod", SqlDbType.Int).Value = vintPeriod;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;

                cmd.Connection = cnn;

                cnn.Open();
                object objResult = cmd.ExecuteScalar();
                if (objResult != null && objResult != DBNull.Value)
                {
                    rintRecordsUpdated = Convert.ToInt32(objResult);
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
        } //UpdateClearEmploymentAllowanceForProceedingPeriods()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectEOYTotalEPSTotalsByFKCompanyAndMonthNumber
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectEPSTotalsByFKCompanyAndMonthNumber(int vintPKCompany, int vintEndPeriod, ref double rdblEPSTotal)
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
                strSQLStatement = "spxSelectEOYTotalEPSTotalsByFKCompanyAndMonthNumber";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKCompany", SqlDbType.Int).Value = vintPKCompany;
                cmd.Parameters.Add("@lngEndPeriod", SqlDbType.Int).Value = vintEndPeriod;

                cmd.Connection = cnn;

                cnn.Open();
                object objResult = cmd.ExecuteScalar();
                if (objResult != null && objResult != DBNull.Value)
                {
                    rdblEPSTotal = Convert.ToDouble(objResult);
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
        } //SelectEPSTotalsByFKCompanyAndMonthNumber()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectEOYTotalByGlobalId
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectEOYTotalByGlobalId(string vstrGlobalId, ref IXVENOR.Datasets.Standard.dstEOYTotal.tblEOYTotalDataTable rdtEOYTotal)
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
                strSQLStatement = "spxSelectEOYTotalByGlobalId";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@strGlobalId", SqlDbType.VarChar).Value = vstrGlobalId;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEOYTotal.Load(cmd.ExecuteReader());

                if (rdtEOYTotal.Rows.Count == 0)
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
        } //SelectEOYTotalByGlobalId()
        //------------------------------------------------------------------------
        // <summary>
        // Select one EOYTotal record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstEOYTotal.tblEOYTotalDataTable rdtEOYTotal)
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
                strSQLStatement = "spSelect1EOYTotal";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEOYTotal.Load(cmd.ExecuteReader());

                if (rdtEOYTotal.Rows.Count == 0)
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
        // Select one EOYTotal record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref List<IXVENOR.Lists.Table.EOYTotal> rlsEOYTotal)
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
                strSQLStatement = "spSelect1EOYTotal";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsEOYTotal);

                if (rlsEOYTotal.Count == 0)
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
        // Select all EOYTotal records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstEOYTotal.tblEOYTotalDataTable rdtEOYTotal)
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
                strSQLStatement = "spSelectAllEOYTotal";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEOYTotal.Load(cmd.ExecuteReader());

                if (rdtEOYTotal.Rows.Count == 0)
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
        // Select all EOYTotal records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref List<IXVENOR.Lists.Table.EOYTotal> rlsEOYTotal)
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
                strSQLStatement = "spSelectAllEOYTotal";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsEOYTotal);

                if (rlsEOYTotal.Count == 0)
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
        // Delete one EOYTotal record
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
                strSQLStatement = "spDelete1EOYTotal";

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
        // Delete all EOYTotal records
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
                strSQLStatement = "spDeleteAllEOYTotal";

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
        // Insert a EOYTotal record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstEOYTotal.tblEOYTotalRow vdrEOYTotal, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALEOYTotalParameter objclsDALEOYTotalParameter = new clsDALEOYTotalParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertEOYTotal";

                cmd.CommandText = strSQLStatement;
                objclsDALEOYTotalParameter.SetParameter(ref cmd, vdrEOYTotal, clsEnum.enmSQLOperation.Insert);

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
        // Insert a EOYTotal record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.EOYTotal vobjEOYTotal, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALEOYTotalParameter objclsDALEOYTotalParameter = new clsDALEOYTotalParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertEOYTotal";

                cmd.CommandText = strSQLStatement;
                objclsDALEOYTotalParameter.SetParameter(ref cmd, vobjEOYTotal, clsEnum.enmSQLOperation.Insert);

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
        // Insert a EOYTotal record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstEOYTotal.tblEOYTotalRow vdrEOYTotal, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALEOYTotalParameter objclsDALEOYTotalParameter = new clsDALEOYTotalParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertEOYTotal";

                cmd.CommandText = strSQLStatement;
                objclsDALEOYTotalParameter.SetParameter(ref cmd, vdrEOYTotal, clsEnum.enmSQLOperation.Insert);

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
        // Insert a EOYTotal record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Lists.Table.EOYTotal vobjEOYTotal, ref int rintPKRowJustInserted, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            clsDALEOYTotalParameter objclsDALEOYTotalParameter = new clsDALEOYTotalParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertEOYTotal";

                cmd.CommandText = strSQLStatement;
                objclsDALEOYTotalParameter.SetParameter(ref cmd, vobjEOYTotal, clsEnum.enmSQLOperation.Insert);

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
        // Update a EOYTotal record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstEOYTotal.tblEOYTotalRow vdrEOYTotal)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALEOYTotalParameter objclsDALEOYTotalParameter = new clsDALEOYTotalParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateEOYTotal";

                cmd.CommandText = strSQLStatement;
                objclsDALEOYTotalParameter.SetParameter(ref cmd, vdrEOYTotal, clsEnum.enmSQLOperation.Update);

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
        // Update a EOYTotal record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.EOYTotal vobjEOYTotal)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALEOYTotalParameter objclsDALEOYTotalParameter = new clsDALEOYTotalParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateEOYTotal";

                cmd.CommandText = strSQLStatement;
                objclsDALEOYTotalParameter.SetParameter(ref cmd, vobjEOYTotal, clsEnum.enmSQLOperation.Update);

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
        // Update a EOYTotal record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstEOYTotal.tblEOYTotalRow vdrEOYTotal, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALEOYTotalParameter objclsDALEOYTotalParameter = new clsDALEOYTotalParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateEOYTotal";

                cmd.CommandText = strSQLStatement;
                objclsDALEOYTotalParameter.SetParameter(ref cmd, vdrEOYTotal, clsEnum.enmSQLOperation.Update);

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
        // Update a EOYTotal record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Lists.Table.EOYTotal vobjEOYTotal, ref System.Data.SqlClient.SqlConnection rcnn, ref System.Data.SqlClient.SqlTransaction rtrn)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            int intNumberOfRecordsAffected = 0;
            clsDALEOYTotalParameter objclsDALEOYTotalParameter = new clsDALEOYTotalParameter();

            try
            {
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateEOYTotal";

                cmd.CommandText = strSQLStatement;
                objclsDALEOYTotalParameter.SetParameter(ref cmd, vobjEOYTotal, clsEnum.enmSQLOperation.Update);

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
        // Runs spSelectByFKForEOYTotalByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKCompany(int vintFK, ref IXVENOR.Datasets.Standard.dstEOYTotal.tblEOYTotalDataTable rdtEOYTotal)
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
                strSQLStatement = "spSelectByFKForEOYTotalByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEOYTotal.Load(cmd.ExecuteReader());

                if (rdtEOYTotal.Rows.Count == 0)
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
        // Runs spSelectByFKForEOYTotalByRTILog
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKRTILog(int vintFK, ref IXVENOR.Datasets.Standard.dstEOYTotal.tblEOYTotalDataTable rdtEOYTotal)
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
                strSQLStatement = "spSelectByFKForEOYTotalByRTILog";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEOYTotal.Load(cmd.ExecuteReader());

                if (rdtEOYTotal.Rows.Count == 0)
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
        } //SelectByFKRTILog()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForEOYTotalByEOYTotalPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKEOYTotalPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstEOYTotal.tblEOYTotalDataTable rdtEOYTotal)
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
                strSQLStatement = "spSelectByFKForEOYTotalByEOYTotalPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEOYTotal.Load(cmd.ExecuteReader());

                if (rdtEOYTotal.Rows.Count == 0)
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
        } //SelectByFKEOYTotalPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByEnumForEOYTotalByPortalRowStatus
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByEnumPortalRowStatus(int vintValue, ref IXVENOR.Datasets.Standard.dstEOYTotal.tblEOYTotalDataTable rdtEOYTotal)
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
                strSQLStatement = "spSelectByEnumForEOYTotalByPortalRowStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngenm", SqlDbType.Int).Value = vintValue;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEOYTotal.Load(cmd.ExecuteReader());

                if (rdtEOYTotal.Rows.Count == 0)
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
        // Runs spxSelectByWPKEOYTotal
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByWPKEOYTotal(int vintWPK, ref IXVENOR.Datasets.Standard.dstEOYTotal.tblEOYTotalDataTable rdtEOYTotal)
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
                strSQLStatement = "spxSelectByWPKEOYTotal";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngWPK", SqlDbType.Int).Value = vintWPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtEOYTotal.Load(cmd.ExecuteReader());

                if (rdtEOYTotal.Rows.Count == 0)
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
        } //SelectByWPKEOYTotal()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForEOYTotalByCompany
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
                strSQLStatement = "spDeleteByFKForEOYTotalByCompany";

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
        // Runs spDeleteByFKForEOYTotalByRTILog
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKRTILog(int vintFK)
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
                strSQLStatement = "spDeleteByFKForEOYTotalByRTILog";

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
        } //DeleteByFKRTILog()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForEOYTotalByEOYTotalPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKEOYTotalPreviousYear(int vintFK)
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
                strSQLStatement = "spDeleteByFKForEOYTotalByEOYTotalPreviousYear";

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
        } //DeleteByFKEOYTotalPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Moves the rows the command returns into EOYTotal objects
        // </summary>
        //------------------------------------------------------------------------
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.EOYTotal> rlsEOYTotal)
        {
            bool blnSuccessful = true;

            try
            {
                SqlDataReader dtrEOYTotal = rcmd.ExecuteReader();
                while (dtrEOYTotal.Read())
                {
                    IXVENOR.Lists.Table.EOYTotal myEOYTotal = new IXVENOR.Lists.Table.EOYTotal();
                    myEOYTotal.lngPKEOYTotal = (int)dtrEOYTotal["lngPKEOYTotal"];
                    myEOYTotal.lngFKCompany = (int)dtrEOYTotal["lngFKCompany"];
                    myEOYTotal.lngMonthNumber = (int)dtrEOYTotal["lngMonthNumber"];
                    myEOYTotal.dblTaxFunding = (double)dtrEOYTotal["dblTaxFunding"];
                    myEOYTotal.dblSAPSMPSPPSSPFunding = (double)dtrEOYTotal["dblSAPSMPSPPSSPFunding"];
                    myEOYTotal.dblTaxCreditFunding = (double)dtrEOYTotal["dblTaxCreditFunding"];
                    myEOYTotal.dblIncentive = (double)dtrEOYTotal["dblIncentive"];
                    myEOYTotal.dblCISDeductions = (double)dtrEOYTotal["dblCISDeductions"];
                    myEOYTotal.dblSubContractorPayments = (double)dtrEOYTotal["dblSubContractorPayments"];
                    myEOYTotal.dblIRPayments = (double)dtrEOYTotal["dblIRPayments"];
                    myEOYTotal.dblSSPRecovery = (double)dtrEOYTotal["dblSSPRecovery"];
                    myEOYTotal.dblSMPRecovery = (double)dtrEOYTotal["dblSMPRecovery"];
                    myEOYTotal.dblSMPNIComp = (double)dtrEOYTotal["dblSMPNIComp"];
                    myEOYTotal.dblSPPRecovery = (double)dtrEOYTotal["dblSPPRecovery"];
                    myEOYTotal.dblSPPNIComp = (double)dtrEOYTotal["dblSPPNIComp"];
                    myEOYTotal.dblSAPRecovery = (double)dtrEOYTotal["dblSAPRecovery"];
                    myEOYTotal.dblSAPNIComp = (double)dtrEOYTotal["dblSAPNIComp"];
                    myEOYTotal.dblCalculatedIRReturns = (double)dtrEOYTotal["dblCalculatedIRReturns"];
                    myEOYTotal.blnAlreadySentByBacs = (bool)dtrEOYTotal["blnAlreadySentByBacs"];
                    myEOYTotal.strCISMRCorrelationID = dtrEOYTotal["strCISMRCorrelationID"].ToString();
                    myEOYTotal.strCISMRStatus = dtrEOYTotal["strCISMRStatus"].ToString();
                    myEOYTotal.strCISMRError = dtrEOYTotal["strCISMRError"].ToString();
                    myEOYTotal.dblOverpaymentWithheld = (double)dtrEOYTotal["dblOverpaymentWithheld"];
                    myEOYTotal.dblASPPRecovery = (double)dtrEOYTotal["dblASPPRecovery"];
                    myEOYTotal.dblASPPCompensation = (double)dtrEOYTotal["dblASPPCompensation"];
                    myEOYTotal.dblOSPPRecovery = (double)dtrEOYTotal["dblOSPPRecovery"];
                    myEOYTotal.dblOSPPCompensation = (double)dtrEOYTotal["dblOSPPCompensation"];
                    myEOYTotal.lngFKRTILog = (int)dtrEOYTotal["lngFKRTILog"];
                    myEOYTotal.strRTIError = dtrEOYTotal["strRTIError"].ToString();
                    myEOYTotal.dblNICHoliday = (double)dtrEOYTotal["dblNICHoliday"];
                    myEOYTotal.strNotes = dtrEOYTotal["strNotes"].ToString();
                    myEOYTotal.strNotes2 = dtrEOYTotal["strNotes2"].ToString();
                    myEOYTotal.blnP32ReportRun = (bool)dtrEOYTotal["blnP32ReportRun"];
                    myEOYTotal.dblEmploymentAllowance = (double)dtrEOYTotal["dblEmploymentAllowance"];
                    myEOYTotal.dblShPPRecovery = (double)dtrEOYTotal["dblShPPRecovery"];
                    myEOYTotal.dblShPPCompensation = (double)dtrEOYTotal["dblShPPCompensation"];
                    myEOYTotal.dblEmpAllowanceDue = (double)dtrEOYTotal["dblEmpAllowanceDue"];
                    myEOYTotal.lngWPKEOYTotal = (int)dtrEOYTotal["lngWPKEOYTotal"];
                    myEOYTotal.lngenmPortalRowStatus = (int)dtrEOYTotal["lngenmPortalRowStatus"];
                    myEOYTotal.dblApprenticeLevyPaid = (double)dtrEOYTotal["dblApprenticeLevyPaid"];
                    myEOYTotal.dblApprenticeLevyAllowanceYTD = (double)dtrEOYTotal["dblApprenticeLevyAllowanceYTD"];
                    myEOYTotal.dblApprenticeLevyCreditYTD = (double)dtrEOYTotal["dblApprenticeLevyCreditYTD"];
                    myEOYTotal.dblApprenticeLevyCredit = (double)dtrEOYTotal["dblApprenticeLevyCredit"];
                    myEOYTotal.dblApprenticeLevyDue = (double)dtrEOYTotal["dblApprenticeLevyDue"];
                    myEOYTotal.lngFKEOYTotalPreviousYear = (int)dtrEOYTotal["lngFKEOYTotalPreviousYear"];
                    myEOYTotal.strID = dtrEOYTotal["strID"].ToString();

                    rlsEOYTotal.Add(myEOYTotal);
                }
                dtrEOYTotal.Close();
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
