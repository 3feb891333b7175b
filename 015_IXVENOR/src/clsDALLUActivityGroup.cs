using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the LUActivityGroup table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALLUActivityGroup
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForLUActivityGroupByLUActivityGroupPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKLUActivityGroupPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstLUActivityGroup.tblLUActivityGroupDataTable rdtLUActivityGroup)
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
                strSQLStatement = "spSelectByFKForLUActivityGroupByLUActivityGroupPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtLUActivityGroup.Load(cmd.ExecuteReader());

                if (rdtLUActivityGroup.Rows.Count == 0)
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
        } //SelectByFKLUActivityGroupPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a LUActivityGroup record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstLUActivityGroup.tblLUActivityGroupRow vdrLUActivityGroup, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALLUActivityGroupParameter objclsDALLUActivityGroupParameter = new clsDALLUActivityGroupParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertLUActivityGroup";

                cmd.CommandText = strSQLStatement;
                objclsDALLUActivityGroupParameter.SetParameter(ref cmd, vdrLUActivityGroup, clsEnum.enmSQLOperation.Insert);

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
