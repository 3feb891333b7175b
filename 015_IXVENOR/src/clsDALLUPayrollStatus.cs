using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the LUPayrollStatus table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALLUPayrollStatus
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForLUPayrollStatusByLUPayrollStatusPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKLUPayrollStatusPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstLUPayrollStatus.tblLUPayrollStatusDataTable rdtLUPayrollStatus)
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
                strSQLStatement = "spSelectByFKForLUPayrollStatusByLUPayrollStatusPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtLUPayrollStatus.Load(cmd.ExecuteReader());

                if (rdtLUPayrollStatus.Rows.Count == 0)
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
        } //SelectByFKLUPayrollStatusPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Select one LUPayrollStatus record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPK, ref IXVENOR.Datasets.Standard.dstLUPayrollStatus.tblLUPayrollStatusDataTable rdtLUPayrollStatus)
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
                strSQLStatement = "spSelect1LUPayrollStatus";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtLUPayrollStatus.Load(cmd.ExecuteReader());

                if (rdtLUPayrollStatus.Rows.Count == 0)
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
    }
}
