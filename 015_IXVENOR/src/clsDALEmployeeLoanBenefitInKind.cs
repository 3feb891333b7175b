using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the EmployeeLoanBenefitInKind table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALEmployeeLoanBenefitInKind
    {
        //------------------------------------------------------------------------
        // <summary>
        // Insert a EmployeeLoanBenefitInKind record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstEmployeeLoanBenefitInKind.tblEmployeeLoanBenefitInKindRow vdrEmployeeLoanBenefitInKind, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALEmployeeLoanBenefitInKindParameter objclsDALEmployeeLoanBenefitInKindParameter = new clsDALEmployeeLoanBenefitInKindParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertEmployeeLoanBenefitInKind";

                cmd.CommandText = strSQLStatement;
                objclsDALEmployeeLoanBenefitInKindParameter.SetParameter(ref cmd, vdrEmployeeLoanBenefitInKind, clsEnum.enmSQLOperation.Insert);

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
