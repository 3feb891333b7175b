using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the LUPaymentMethod table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALLUPaymentMethod
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForLUPaymentMethodByLUPaymentMethodPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKLUPaymentMethodPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstLUPaymentMethod.tblLUPaymentMethodDataTable rdtLUPaymentMethod)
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
                strSQLStatement = "spSelectByFKForLUPaymentMethodByLUPaymentMethodPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtLUPaymentMethod.Load(cmd.ExecuteReader());

                if (rdtLUPaymentMethod.Rows.Count == 0)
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
        } //SelectByFKLUPaymentMethodPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Select all LUPaymentMethod records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstLUPaymentMethod.tblLUPaymentMethodDataTable rdtLUPaymentMethod)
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
                strSQLStatement = "spSelectAllLUPaymentMethod";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtLUPaymentMethod.Load(cmd.ExecuteReader());

                if (rdtLUPaymentMethod.Rows.Count == 0)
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
    }
}
