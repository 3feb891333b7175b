using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the DefaultDeduction table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALDefaultDeduction
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForDefaultDeductionBySection
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKSection(int vintFKSection, ref IXVENOR.Datasets.Standard.dstDefaultDeduction.tblDefaultDeductionDataTable rdtDefaultDeduction)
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
                strSQLStatement = "spSelectByFKForDefaultDeductionBySection";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFKSection;

                cmd.Connection = cnn;

                cnn.Open();
                rdtDefaultDeduction.Load(cmd.ExecuteReader());

                if (rdtDefaultDeduction.Rows.Count == 0)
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
        } //SelectByFKSection()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForDefaultDeductionByDefaultCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKDefaultCompany(int vintFK, ref IXVENOR.Datasets.Standard.dstDefaultDeduction.tblDefaultDeductionDataTable rdtDefaultDeduction)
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
                strSQLStatement = "spSelectByFKForDefaultDeductionByDefaultCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtDefaultDeduction.Load(cmd.ExecuteReader());

                if (rdtDefaultDeduction.Rows.Count == 0)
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
        } //SelectByFKDefaultCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Update a DefaultDeduction record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstDefaultDeduction.tblDefaultDeductionRow vdrDefaultDeduction)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALDefaultDeductionParameter objclsDALDefaultDeductionParameter = new clsDALDefaultDeductionParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateDefaultDeduction";

                cmd.CommandText = strSQLStatement;
                objclsDALDefaultDeductionParameter.SetParameter(ref cmd, vdrDefaultDeduction, clsEnum.enmSQLOperation.Update);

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
        // Insert a DefaultDeduction record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstDefaultDeduction.tblDefaultDeductionRow vdrDefaultDeduction, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALDefaultDeductionParameter objclsDALDefaultDeductionParameter = new clsDALDefaultDeductionParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertDefaultDeduction";

                cmd.CommandText = strSQLStatement;
                objclsDALDefaultDeductionParameter.SetParameter(ref cmd, vdrDefaultDeduction, clsEnum.enmSQLOperation.Insert);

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
    }
}
