using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the LUActivityType table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALLUActivityType
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForLUActivityTypeByLUActivityTypePreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKLUActivityTypePreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstLUActivityType.tblLUActivityTypeDataTable rdtLUActivityType)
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
                strSQLStatement = "spSelectByFKForLUActivityTypeByLUActivityTypePreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtLUActivityType.Load(cmd.ExecuteReader());

                if (rdtLUActivityType.Rows.Count == 0)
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
        } //SelectByFKLUActivityTypePreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a LUActivityType record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstLUActivityType.tblLUActivityTypeRow vdrLUActivityType, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALLUActivityTypeParameter objclsDALLUActivityTypeParameter = new clsDALLUActivityTypeParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertLUActivityType";

                cmd.CommandText = strSQLStatement;
                objclsDALLUActivityTypeParameter.SetParameter(ref cmd, vdrLUActivityType, clsEnum.enmSQLOperation.Insert);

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
