using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The class that handles interactions with the DefaultAddition table
    // </summary>
    //----------------------------------------------------------------------------
    public class clsDALDefaultAddition
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForDefaultAdditionBySection
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKSection(int vintFKSection, ref IXVENOR.Datasets.Standard.dstDefaultAddition.tblDefaultAdditionDataTable rdtDefaultAddition)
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
                strSQLStatement = "spSelectByFKForDefaultAdditionBySection";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFKSection;

                cmd.Connection = cnn;

                cnn.Open();
                rdtDefaultAddition.Load(cmd.ExecuteReader());

                if (rdtDefaultAddition.Rows.Count == 0)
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
        // Runs spSelectByFKForDefaultAdditionByDefaultCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKDefaultCompany(int vintFK, ref IXVENOR.Datasets.Standard.dstDefaultAddition.tblDefaultAdditionDataTable rdtDefaultAddition)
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
                strSQLStatement = "spSelectByFKForDefaultAdditionByDefaultCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

                cmd.Connection = cnn;

                cnn.Open();
                rdtDefaultAddition.Load(cmd.ExecuteReader());

                if (rdtDefaultAddition.Rows.Count == 0)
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
        // Update a DefaultAddition record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstDefaultAddition.tblDefaultAdditionRow vdrDefaultAddition)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALDefaultAdditionParameter objclsDALDefaultAdditionParameter = new clsDALDefaultAdditionParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdateDefaultAddition";

                cmd.CommandText = strSQLStatement;
                objclsDALDefaultAdditionParameter.SetParameter(ref cmd, vdrDefaultAddition, clsEnum.enmSQLOperation.Update);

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
        // Insert a DefaultAddition record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstDefaultAddition.tblDefaultAdditionRow vdrDefaultAddition, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALDefaultAdditionParameter objclsDALDefaultAdditionParameter = new clsDALDefaultAdditionParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertDefaultAddition";

                cmd.CommandText = strSQLStatement;
                objclsDALDefaultAdditionParameter.SetParameter(ref cmd, vdrDefaultAddition, clsEnum.enmSQLOperation.Insert);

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
