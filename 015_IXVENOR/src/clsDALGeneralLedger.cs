using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the GeneralLedger table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALGeneralLedger
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectGeneralLedgerNoneByFKCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectNoneByFKCompany(int vintFK, ref IXVENOR.Datasets.Standard.dstGeneralLedger.tblGeneralLedgerDataTable rdtGeneralLedger)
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
                strSQLStatement = "spxSelectGeneralLedgerNoneByFKCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtGeneralLedger.Load(cmd.ExecuteReader());

                if (rdtGeneralLedger.Rows.Count == 0)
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
        } //SelectNoneByFKCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForGeneralLedgerByGeneralLedgerPreviousYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKGeneralLedgerPreviousYear(int vintFK, ref IXVENOR.Datasets.Standard.dstGeneralLedger.tblGeneralLedgerDataTable rdtGeneralLedger)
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
                strSQLStatement = "spSelectByFKForGeneralLedgerByGeneralLedgerPreviousYear";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtGeneralLedger.Load(cmd.ExecuteReader());

                if (rdtGeneralLedger.Rows.Count == 0)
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
        } //SelectByFKGeneralLedgerPreviousYear()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a GeneralLedger record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstGeneralLedger.tblGeneralLedgerRow vdrGeneralLedger, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALGeneralLedgerParameter objclsDALGeneralLedgerParameter = new clsDALGeneralLedgerParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertGeneralLedger";

                cmd.CommandText = strSQLStatement;
                objclsDALGeneralLedgerParameter.SetParameter(ref cmd, vdrGeneralLedger, clsEnum.enmSQLOperation.Insert);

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
