using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the LUPayFrequency table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALLUPayFrequency
    {
        //------------------------------------------------------------------------
        // <summary>
        // Select one LUPayFrequency record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstLUPayFrequency.tblLUPayFrequencyDataTable rdtLUPayFrequency)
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
                strSQLStatement = "spSelect1LUPayFrequency";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtLUPayFrequency.Load(cmd.ExecuteReader());

                if (rdtLUPayFrequency.Rows.Count == 0)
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
        // Runs spSelectByFKForLUPayFrequencyByLUPayFrequencyPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKLUPayFrequencyPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstLUPayFrequency.tblLUPayFrequencyDataTable rdtLUPayFrequency)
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
                strSQLStatement = "spSelectByFKForLUPayFrequencyByLUPayFrequencyPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtLUPayFrequency.Load(cmd.ExecuteReader());

                if (rdtLUPayFrequency.Rows.Count == 0)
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
        } //SelectByFKLUPayFrequencyPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Select all LUPayFrequency records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstLUPayFrequency.tblLUPayFrequencyDataTable rdtLUPayFrequency)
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
                strSQLStatement = "spSelectAllLUPayFrequency";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtLUPayFrequency.Load(cmd.ExecuteReader());

                if (rdtLUPayFrequency.Rows.Count == 0)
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
        // Runs spxSelectLUPayFrequencyWithSalaryAndNoHoursForCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectLUPayFrequencyWithSalaryAndNoHoursForCompany(int vintPKCompany, ref IXVENOR.Datasets.Standard.dstLUPayFrequency.tblLUPayFrequencyDataTable rdtLUPayFrequency)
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
                strSQLStatement = "spxSelectLUPayFrequencyWithSalaryAndNoHoursForCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKCompany", SqlDbType.Int).Value = vintPKCompany;

                cmd.Connection = cnn;

                cnn.Open();
                rdtLUPayFrequency.Load(cmd.ExecuteReader());

                if (rdtLUPayFrequency.Rows.Count == 0)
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
        } //SelectLUPayFrequencyWithSalaryAndNoHoursForCompany()
    }
}
