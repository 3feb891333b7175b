using System;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The clsDALPay queries of this year only (the prior-year build of clsDALPay.Queries.cs has its own)
    // </summary>
    //----------------------------------------------------------------------------
    public partial class clsDALPay
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForPayByPayrollGroup
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKPayrollGroup(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spSelectByFKForPayByPayrollGroup";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtPay.Load(cmd.ExecuteReader());

                if (rdtPay.Rows.Count == 0)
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
        } //SelectByFKPayrollGroup()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectCheckTaxForAllEmployees
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectCheckTaxForAllEmployees(ref IXVENOR.Datasets.Extended.dstxPayCheckTax.spxSelectCheckTaxForAllEmployeesDataTable rdtSelectCheckTaxForAllEmployees)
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
                strSQLStatement = "spxSelectCheckTaxForAllEmployees";

                cmd.CommandText = strSQLStatement;

                cmd.Connection = cnn;

                cnn.Open();
                rdtSelectCheckTaxForAllEmployees.Load(cmd.ExecuteReader());

                if (rdtSelectCheckTaxForAllEmployees.Rows.Count == 0)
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
        } //SelectCheckTaxForAllEmployees()
    }
}
