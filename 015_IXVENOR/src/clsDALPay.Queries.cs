using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR
{
    //----------------------------------------------------------------------------
    // <summary>
    // The clsDALPay queries the callers use beside those of clsDALPay.cs
    // </summary>
    //----------------------------------------------------------------------------
    public partial class clsDALPay
    {
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForPayByRTILog
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKRTILog(int vintFK)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spDeleteByFKForPayByRTILog";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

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
        } //DeleteByFKRTILog()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxDeletePayByWFKEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByWFKEmployee(long vlngWFK)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spxDeletePayByWFKEmployee";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngWFK", SqlDbType.BigInt).Value = vlngWFK;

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
        } //DeleteByWFKEmployee()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxDeletePayByWFKPortalRegistration
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByWFKPortalRegistration(long vlngWFK)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spxDeletePayByWFKPortalRegistration";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngWFK", SqlDbType.BigInt).Value = vlngWFK;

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
        } //DeleteByWFKPortalRegistration()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spDeleteByFKForPayByPayrollGroup
        // </summary>
        //------------------------------------------------------------------------
        public bool DeleteByFKPayrollGroup(int vintFK)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spDeleteByFKForPayByPayrollGroup";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFK", SqlDbType.Int).Value = vintFK;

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
        } //DeleteByFKPayrollGroup()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusNoneByFKEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusNoneByFKEmployee(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusNoneByFKEmployee";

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
        } //SelectPayForPayStatusNoneByFKEmployee()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedByFKEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedByFKEmployee(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedByFKEmployee";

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
        } //SelectPayForPayStatusOpenedByFKEmployee()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenandPaidByFKEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenandPaidByFKEmployee(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenandPaidByFKEmployee";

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
        } //SelectPayForPayStatusOpenandPaidByFKEmployee()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusClosedByFKEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusClosedByFKEmployee(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusClosedByFKEmployee";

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
        } //SelectPayForPayStatusClosedByFKEmployee()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSupersededByFKEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSupersededByFKEmployee(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSupersededByFKEmployee";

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
        } //SelectPayForPayStatusSupersededByFKEmployee()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpChangedByFKEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpChangedByFKEmployee(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpChangedByFKEmployee";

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
        } //SelectPayForPayStatusSavedAndEmpChangedByFKEmployee()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKEmployee(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKEmployee";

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
        } //SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKEmployee()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndPayParamChangedByFKEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndPayParamChangedByFKEmployee(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndPayParamChangedByFKEmployee";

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
        } //SelectPayForPayStatusSavedAndPayParamChangedByFKEmployee()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedandBackProcessedByFKEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedandBackProcessedByFKEmployee(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedandBackProcessedByFKEmployee";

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
        } //SelectPayForPayStatusOpenedandBackProcessedByFKEmployee()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKEmployee(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKEmployee";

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
        } //SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKEmployee()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusNoneByFKDivision
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusNoneByFKDivision(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusNoneByFKDivision";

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
        } //SelectPayForPayStatusNoneByFKDivision()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedByFKDivision
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedByFKDivision(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedByFKDivision";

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
        } //SelectPayForPayStatusOpenedByFKDivision()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenandPaidByFKDivision
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenandPaidByFKDivision(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenandPaidByFKDivision";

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
        } //SelectPayForPayStatusOpenandPaidByFKDivision()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusClosedByFKDivision
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusClosedByFKDivision(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusClosedByFKDivision";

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
        } //SelectPayForPayStatusClosedByFKDivision()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSupersededByFKDivision
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSupersededByFKDivision(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSupersededByFKDivision";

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
        } //SelectPayForPayStatusSupersededByFKDivision()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpChangedByFKDivision
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpChangedByFKDivision(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpChangedByFKDivision";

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
        } //SelectPayForPayStatusSavedAndEmpChangedByFKDivision()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKDivision
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKDivision(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKDivision";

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
        } //SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKDivision()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndPayParamChangedByFKDivision
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndPayParamChangedByFKDivision(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndPayParamChangedByFKDivision";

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
        } //SelectPayForPayStatusSavedAndPayParamChangedByFKDivision()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedandBackProcessedByFKDivision
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedandBackProcessedByFKDivision(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedandBackProcessedByFKDivision";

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
        } //SelectPayForPayStatusOpenedandBackProcessedByFKDivision()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKDivision
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKDivision(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKDivision";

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
        } //SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKDivision()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusNoneByFKDepartment
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusNoneByFKDepartment(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusNoneByFKDepartment";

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
        } //SelectPayForPayStatusNoneByFKDepartment()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedByFKDepartment
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedByFKDepartment(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedByFKDepartment";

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
        } //SelectPayForPayStatusOpenedByFKDepartment()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenandPaidByFKDepartment
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenandPaidByFKDepartment(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenandPaidByFKDepartment";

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
        } //SelectPayForPayStatusOpenandPaidByFKDepartment()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusClosedByFKDepartment
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusClosedByFKDepartment(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusClosedByFKDepartment";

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
        } //SelectPayForPayStatusClosedByFKDepartment()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSupersededByFKDepartment
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSupersededByFKDepartment(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSupersededByFKDepartment";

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
        } //SelectPayForPayStatusSupersededByFKDepartment()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpChangedByFKDepartment
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpChangedByFKDepartment(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpChangedByFKDepartment";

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
        } //SelectPayForPayStatusSavedAndEmpChangedByFKDepartment()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKDepartment
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKDepartment(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKDepartment";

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
        } //SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKDepartment()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndPayParamChangedByFKDepartment
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndPayParamChangedByFKDepartment(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndPayParamChangedByFKDepartment";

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
        } //SelectPayForPayStatusSavedAndPayParamChangedByFKDepartment()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedandBackProcessedByFKDepartment
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedandBackProcessedByFKDepartment(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedandBackProcessedByFKDepartment";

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
        } //SelectPayForPayStatusOpenedandBackProcessedByFKDepartment()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKDepartment
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKDepartment(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKDepartment";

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
        } //SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKDepartment()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusNoneByFKLocation
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusNoneByFKLocation(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusNoneByFKLocation";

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
        } //SelectPayForPayStatusNoneByFKLocation()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedByFKLocation
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedByFKLocation(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedByFKLocation";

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
        } //SelectPayForPayStatusOpenedByFKLocation()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenandPaidByFKLocation
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenandPaidByFKLocation(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenandPaidByFKLocation";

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
        } //SelectPayForPayStatusOpenandPaidByFKLocation()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusClosedByFKLocation
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusClosedByFKLocation(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusClosedByFKLocation";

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
        } //SelectPayForPayStatusClosedByFKLocation()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSupersededByFKLocation
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSupersededByFKLocation(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSupersededByFKLocation";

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
        } //SelectPayForPayStatusSupersededByFKLocation()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpChangedByFKLocation
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpChangedByFKLocation(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpChangedByFKLocation";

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
        } //SelectPayForPayStatusSavedAndEmpChangedByFKLocation()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLocation
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLocation(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLocation";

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
        } //SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLocation()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndPayParamChangedByFKLocation
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndPayParamChangedByFKLocation(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndPayParamChangedByFKLocation";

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
        } //SelectPayForPayStatusSavedAndPayParamChangedByFKLocation()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedandBackProcessedByFKLocation
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedandBackProcessedByFKLocation(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedandBackProcessedByFKLocation";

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
        } //SelectPayForPayStatusOpenedandBackProcessedByFKLocation()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLocation
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLocation(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLocation";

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
        } //SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLocation()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusNoneByFKLUTaxYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusNoneByFKLUTaxYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusNoneByFKLUTaxYear";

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
        } //SelectPayForPayStatusNoneByFKLUTaxYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedByFKLUTaxYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedByFKLUTaxYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedByFKLUTaxYear";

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
        } //SelectPayForPayStatusOpenedByFKLUTaxYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenandPaidByFKLUTaxYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenandPaidByFKLUTaxYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenandPaidByFKLUTaxYear";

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
        } //SelectPayForPayStatusOpenandPaidByFKLUTaxYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusClosedByFKLUTaxYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusClosedByFKLUTaxYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusClosedByFKLUTaxYear";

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
        } //SelectPayForPayStatusClosedByFKLUTaxYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSupersededByFKLUTaxYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSupersededByFKLUTaxYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSupersededByFKLUTaxYear";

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
        } //SelectPayForPayStatusSupersededByFKLUTaxYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectLatestPayMonthPeriodByFKCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectLatestPayMonthPeriodByFKCompany(int vintFKCompany, ref int rintPayMonthPeriod)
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
                strSQLStatement = "spxSelectLatestPayMonthPeriodByFKCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;

                cmd.Connection = cnn;

                cnn.Open();
                object objResult = cmd.ExecuteScalar();
                if (objResult != null && objResult != DBNull.Value)
                {
                    rintPayMonthPeriod = Convert.ToInt32(objResult);
                }
                else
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
        } //SelectLatestPayMonthPeriodByFKCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPaySuperseededForEmployeeAndPayWM
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPaySuperseededForEmployeeAndPayWM(int vintFKEmployee, int vintFKPayFrequency, int vintPayWM, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPaySuperseededForEmployeeAndPayWM";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vintFKEmployee;
                cmd.Parameters.Add("@lngFKPayFrequency", SqlDbType.Int).Value = vintFKPayFrequency;
                cmd.Parameters.Add("@lngPayWM", SqlDbType.Int).Value = vintPayWM;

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
        } //SelectPaySuperseededForEmployeeAndPayWM()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectLatestPayslipDateByFKCompanyByenmPayFrequency
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectLatestPayslipDateByFKCompanyByenmPayFrequency(int vintFKCompany, GalneRen.Payroll.Enums.PayFrequency venmenmPayFrequency, ref System.DateTime rdtmLatestPayDate)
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
                strSQLStatement = "spxSelectLatestPayslipDateByFKCompanyByenmPayFrequency";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngFKCompany", SqlDbType.Int).Value = vintFKCompany;
                cmd.Parameters.Add("@lngenmPayFrequency", SqlDbType.Int).Value = (int)venmenmPayFrequency;

                cmd.Connection = cnn;

                cnn.Open();
                object objResult = cmd.ExecuteScalar();
                if (objResult != null && objResult != DBNull.Value)
                {
                    rdtmLatestPayDate = Convert.ToDateTime(objResult);
                }
                else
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
        } //SelectLatestPayslipDateByFKCompanyByenmPayFrequency()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spSelectByFKForPayByEmployee
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectByFKEmployee(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spSelectByFKForPayByEmployee";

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
        } //SelectByFKEmployee()
        //------------------------------------------------------------------------
        // <summary>
        // Select one Pay record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPKPay, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spSelect1Pay";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPKPay;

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
        } //SelectRow()
        //------------------------------------------------------------------------
        // <summary>
        // Select one Pay record by its key
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRow(int vintPKPay, ref List<IXVENOR.Lists.Table.Pay> rlsPay)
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
                strSQLStatement = "spSelect1Pay";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vintPKPay;

                cmd.Connection = cnn;

                cnn.Open();
                PopulateList(ref cmd, ref rlsPay);

                if (rlsPay.Count == 0)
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
        // Runs spxSelectCountOfDuplicatePaystrID
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectCountOfDuplicatePaystrID(int vintPKPay, string vstrID, ref int rintCount)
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
                strSQLStatement = "spxSelectCountOfDuplicatePaystrID";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKPay", SqlDbType.Int).Value = vintPKPay;
                cmd.Parameters.Add("@strID", SqlDbType.VarChar).Value = vstrID;

                cmd.Connection = cnn;

                cnn.Open();
                object objResult = cmd.ExecuteScalar();
                if (objResult != null && objResult != DBNull.Value)
                {
                    rintCount = Convert.ToInt32(objResult);
                }
                else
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
        } //SelectCountOfDuplicatePaystrID()
        //------------------------------------------------------------------------
        // <summary>
        // Select all Pay records
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectRows(ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spSelectAllPay";

                cmd.CommandText = strSQLStatement;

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
        } //SelectRows()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectCountPayRecordsClosedByCompany
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectCountPayRecordsClosedByCompany(int vintPKCompany, int vintStartPayPeriod, int vintEndPayPeriod, ref int rintCountPayRecords)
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
                strSQLStatement = "spxSelectCountPayRecordsClosedByCompany";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@lngPKCompany", SqlDbType.Int).Value = vintPKCompany;
                cmd.Parameters.Add("@lngStartPayPeriod", SqlDbType.Int).Value = vintStartPayPeriod;
                cmd.Parameters.Add("@lngEndPayPeriod", SqlDbType.Int).Value = vintEndPayPeriod;

                cmd.Connection = cnn;

                cnn.Open();
                object objResult = cmd.ExecuteScalar();
                if (objResult != null && objResult != DBNull.Value)
                {
                    rintCountPayRecords = Convert.ToInt32(objResult);
                }
                else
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
        } //SelectCountPayRecordsClosedByCompany()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedByFKPayBackProcessPrevious
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedByFKPayBackProcessPrevious(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedByFKPayBackProcessPrevious";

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
        } //SelectPayForPayStatusOpenedByFKPayBackProcessPrevious()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenandPaidByFKPayBackProcessPrevious
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenandPaidByFKPayBackProcessPrevious(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenandPaidByFKPayBackProcessPrevious";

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
        } //SelectPayForPayStatusOpenandPaidByFKPayBackProcessPrevious()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusClosedByFKPayBackProcessPrevious
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusClosedByFKPayBackProcessPrevious(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusClosedByFKPayBackProcessPrevious";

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
        } //SelectPayForPayStatusClosedByFKPayBackProcessPrevious()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSupersededByFKPayBackProcessPrevious
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSupersededByFKPayBackProcessPrevious(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSupersededByFKPayBackProcessPrevious";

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
        } //SelectPayForPayStatusSupersededByFKPayBackProcessPrevious()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessPrevious
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessPrevious(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessPrevious";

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
        } //SelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessPrevious()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessPrevious
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessPrevious(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessPrevious";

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
        } //SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessPrevious()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessPrevious
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessPrevious(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessPrevious";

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
        } //SelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessPrevious()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessPrevious
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessPrevious(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessPrevious";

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
        } //SelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessPrevious()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessPrevious
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessPrevious(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessPrevious";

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
        } //SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessPrevious()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusNoneByFKPayBackProcessNext
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusNoneByFKPayBackProcessNext(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusNoneByFKPayBackProcessNext";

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
        } //SelectPayForPayStatusNoneByFKPayBackProcessNext()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedByFKPayBackProcessNext
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedByFKPayBackProcessNext(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedByFKPayBackProcessNext";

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
        } //SelectPayForPayStatusOpenedByFKPayBackProcessNext()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenandPaidByFKPayBackProcessNext
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenandPaidByFKPayBackProcessNext(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenandPaidByFKPayBackProcessNext";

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
        } //SelectPayForPayStatusOpenandPaidByFKPayBackProcessNext()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusClosedByFKPayBackProcessNext
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusClosedByFKPayBackProcessNext(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusClosedByFKPayBackProcessNext";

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
        } //SelectPayForPayStatusClosedByFKPayBackProcessNext()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSupersededByFKPayBackProcessNext
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSupersededByFKPayBackProcessNext(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSupersededByFKPayBackProcessNext";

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
        } //SelectPayForPayStatusSupersededByFKPayBackProcessNext()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessNext
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessNext(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessNext";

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
        } //SelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessNext()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessNext
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessNext(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessNext";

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
        } //SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessNext()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessNext
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessNext(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessNext";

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
        } //SelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessNext()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessNext
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessNext(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessNext";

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
        } //SelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessNext()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessNext
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessNext(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessNext";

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
        } //SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessNext()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusNoneByFKRTILog
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusNoneByFKRTILog(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusNoneByFKRTILog";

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
        } //SelectPayForPayStatusNoneByFKRTILog()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedByFKRTILog
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedByFKRTILog(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedByFKRTILog";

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
        } //SelectPayForPayStatusOpenedByFKRTILog()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenandPaidByFKRTILog
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenandPaidByFKRTILog(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenandPaidByFKRTILog";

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
        } //SelectPayForPayStatusOpenandPaidByFKRTILog()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusClosedByFKRTILog
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusClosedByFKRTILog(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusClosedByFKRTILog";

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
        } //SelectPayForPayStatusClosedByFKRTILog()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSupersededByFKRTILog
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSupersededByFKRTILog(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSupersededByFKRTILog";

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
        } //SelectPayForPayStatusSupersededByFKRTILog()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpChangedByFKRTILog
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpChangedByFKRTILog(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpChangedByFKRTILog";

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
        } //SelectPayForPayStatusSavedAndEmpChangedByFKRTILog()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKRTILog
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKRTILog(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKRTILog";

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
        } //SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKRTILog()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndPayParamChangedByFKRTILog
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndPayParamChangedByFKRTILog(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndPayParamChangedByFKRTILog";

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
        } //SelectPayForPayStatusSavedAndPayParamChangedByFKRTILog()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedandBackProcessedByFKRTILog
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedandBackProcessedByFKRTILog(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedandBackProcessedByFKRTILog";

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
        } //SelectPayForPayStatusOpenedandBackProcessedByFKRTILog()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKRTILog
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKRTILog(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKRTILog";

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
        } //SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKRTILog()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusNoneByFKPayrollGroup
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusNoneByFKPayrollGroup(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusNoneByFKPayrollGroup";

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
        } //SelectPayForPayStatusNoneByFKPayrollGroup()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedByFKPayrollGroup
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedByFKPayrollGroup(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedByFKPayrollGroup";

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
        } //SelectPayForPayStatusOpenedByFKPayrollGroup()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenandPaidByFKPayrollGroup
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenandPaidByFKPayrollGroup(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenandPaidByFKPayrollGroup";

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
        } //SelectPayForPayStatusOpenandPaidByFKPayrollGroup()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusClosedByFKPayrollGroup
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusClosedByFKPayrollGroup(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusClosedByFKPayrollGroup";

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
        } //SelectPayForPayStatusClosedByFKPayrollGroup()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSupersededByFKPayrollGroup
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSupersededByFKPayrollGroup(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSupersededByFKPayrollGroup";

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
        } //SelectPayForPayStatusSupersededByFKPayrollGroup()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpChangedByFKPayrollGroup
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpChangedByFKPayrollGroup(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpChangedByFKPayrollGroup";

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
        } //SelectPayForPayStatusSavedAndEmpChangedByFKPayrollGroup()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayrollGroup
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayrollGroup(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayrollGroup";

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
        } //SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayrollGroup()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndPayParamChangedByFKPayrollGroup
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndPayParamChangedByFKPayrollGroup(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndPayParamChangedByFKPayrollGroup";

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
        } //SelectPayForPayStatusSavedAndPayParamChangedByFKPayrollGroup()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedandBackProcessedByFKPayrollGroup
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedandBackProcessedByFKPayrollGroup(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedandBackProcessedByFKPayrollGroup";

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
        } //SelectPayForPayStatusOpenedandBackProcessedByFKPayrollGroup()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayrollGroup
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayrollGroup(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayrollGroup";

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
        } //SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayrollGroup()
        //------------------------------------------------------------------------
        // <summary>
        // Insert a Pay record
        // </summary>
        //------------------------------------------------------------------------
        public bool InsertRow(IXVENOR.Datasets.Standard.dstPay.tblPayRow vdrPay, ref int rintPKRowJustInserted)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            clsDALPayParameter objclsDALPayParameter = new clsDALPayParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spInsertPay";

                cmd.CommandText = strSQLStatement;
                objclsDALPayParameter.SetParameter(ref cmd, vdrPay, clsEnum.enmSQLOperation.Insert);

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
        //------------------------------------------------------------------------
        // <summary>
        // Update a Pay record
        // </summary>
        //------------------------------------------------------------------------
        public bool UpdateRow(IXVENOR.Datasets.Standard.dstPay.tblPayRow vdrPay)
        {
            bool blnSuccessful = true;
            string strSQLStatement = "";
            string strConnection = "";
            int intNumberOfRecordsAffected = 0;
            clsDALPayParameter objclsDALPayParameter = new clsDALPayParameter();

            try
            {
                clsConnection objConnection = new clsConnection();
                blnSuccessful = objConnection.GetConnectionString(ref strConnection);

                SqlConnection cnn = new SqlConnection(strConnection);
                SqlCommand cmd = new SqlCommand();
                cmd.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spUpdatePay";

                cmd.CommandText = strSQLStatement;
                objclsDALPayParameter.SetParameter(ref cmd, vdrPay, clsEnum.enmSQLOperation.Update);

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
        // Runs spxSelectPayByGlobalId
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayByGlobalId(string vstrGlobalId, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayByGlobalId";

                cmd.CommandText = strSQLStatement;
                cmd.Parameters.Add("@strGlobalId", SqlDbType.VarChar).Value = vstrGlobalId;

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
        } //SelectPayByGlobalId()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpChangedByFKLUTaxYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpChangedByFKLUTaxYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpChangedByFKLUTaxYear";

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
        } //SelectPayForPayStatusSavedAndEmpChangedByFKLUTaxYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUTaxYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUTaxYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUTaxYear";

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
        } //SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUTaxYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndPayParamChangedByFKLUTaxYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndPayParamChangedByFKLUTaxYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndPayParamChangedByFKLUTaxYear";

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
        } //SelectPayForPayStatusSavedAndPayParamChangedByFKLUTaxYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedandBackProcessedByFKLUTaxYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedandBackProcessedByFKLUTaxYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedandBackProcessedByFKLUTaxYear";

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
        } //SelectPayForPayStatusOpenedandBackProcessedByFKLUTaxYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUTaxYear
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUTaxYear(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUTaxYear";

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
        } //SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUTaxYear()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusNoneByFKLUPayFrequency
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusNoneByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusNoneByFKLUPayFrequency";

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
        } //SelectPayForPayStatusNoneByFKLUPayFrequency()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedByFKLUPayFrequency
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedByFKLUPayFrequency";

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
        } //SelectPayForPayStatusOpenedByFKLUPayFrequency()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenandPaidByFKLUPayFrequency
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenandPaidByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenandPaidByFKLUPayFrequency";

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
        } //SelectPayForPayStatusOpenandPaidByFKLUPayFrequency()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusClosedByFKLUPayFrequency
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusClosedByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusClosedByFKLUPayFrequency";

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
        } //SelectPayForPayStatusClosedByFKLUPayFrequency()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSupersededByFKLUPayFrequency
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSupersededByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSupersededByFKLUPayFrequency";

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
        } //SelectPayForPayStatusSupersededByFKLUPayFrequency()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpChangedByFKLUPayFrequency
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpChangedByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpChangedByFKLUPayFrequency";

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
        } //SelectPayForPayStatusSavedAndEmpChangedByFKLUPayFrequency()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUPayFrequency
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUPayFrequency";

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
        } //SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUPayFrequency()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndPayParamChangedByFKLUPayFrequency
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndPayParamChangedByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndPayParamChangedByFKLUPayFrequency";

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
        } //SelectPayForPayStatusSavedAndPayParamChangedByFKLUPayFrequency()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedandBackProcessedByFKLUPayFrequency
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedandBackProcessedByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedandBackProcessedByFKLUPayFrequency";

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
        } //SelectPayForPayStatusOpenedandBackProcessedByFKLUPayFrequency()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUPayFrequency
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUPayFrequency(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUPayFrequency";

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
        } //SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUPayFrequency()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusNoneByFKLUNICode
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusNoneByFKLUNICode(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusNoneByFKLUNICode";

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
        } //SelectPayForPayStatusNoneByFKLUNICode()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedByFKLUNICode
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedByFKLUNICode(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedByFKLUNICode";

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
        } //SelectPayForPayStatusOpenedByFKLUNICode()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenandPaidByFKLUNICode
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenandPaidByFKLUNICode(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenandPaidByFKLUNICode";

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
        } //SelectPayForPayStatusOpenandPaidByFKLUNICode()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusClosedByFKLUNICode
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusClosedByFKLUNICode(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusClosedByFKLUNICode";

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
        } //SelectPayForPayStatusClosedByFKLUNICode()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSupersededByFKLUNICode
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSupersededByFKLUNICode(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSupersededByFKLUNICode";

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
        } //SelectPayForPayStatusSupersededByFKLUNICode()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpChangedByFKLUNICode
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpChangedByFKLUNICode(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpChangedByFKLUNICode";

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
        } //SelectPayForPayStatusSavedAndEmpChangedByFKLUNICode()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUNICode
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUNICode(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUNICode";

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
        } //SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUNICode()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndPayParamChangedByFKLUNICode
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndPayParamChangedByFKLUNICode(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndPayParamChangedByFKLUNICode";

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
        } //SelectPayForPayStatusSavedAndPayParamChangedByFKLUNICode()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedandBackProcessedByFKLUNICode
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedandBackProcessedByFKLUNICode(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedandBackProcessedByFKLUNICode";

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
        } //SelectPayForPayStatusOpenedandBackProcessedByFKLUNICode()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUNICode
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUNICode(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUNICode";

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
        } //SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUNICode()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusNoneByFKLUPaymentMethod
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusNoneByFKLUPaymentMethod(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusNoneByFKLUPaymentMethod";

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
        } //SelectPayForPayStatusNoneByFKLUPaymentMethod()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedByFKLUPaymentMethod
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedByFKLUPaymentMethod(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedByFKLUPaymentMethod";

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
        } //SelectPayForPayStatusOpenedByFKLUPaymentMethod()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenandPaidByFKLUPaymentMethod
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenandPaidByFKLUPaymentMethod(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenandPaidByFKLUPaymentMethod";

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
        } //SelectPayForPayStatusOpenandPaidByFKLUPaymentMethod()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusClosedByFKLUPaymentMethod
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusClosedByFKLUPaymentMethod(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusClosedByFKLUPaymentMethod";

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
        } //SelectPayForPayStatusClosedByFKLUPaymentMethod()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSupersededByFKLUPaymentMethod
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSupersededByFKLUPaymentMethod(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSupersededByFKLUPaymentMethod";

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
        } //SelectPayForPayStatusSupersededByFKLUPaymentMethod()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpChangedByFKLUPaymentMethod
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpChangedByFKLUPaymentMethod(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpChangedByFKLUPaymentMethod";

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
        } //SelectPayForPayStatusSavedAndEmpChangedByFKLUPaymentMethod()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUPaymentMethod
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUPaymentMethod(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUPaymentMethod";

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
        } //SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKLUPaymentMethod()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndPayParamChangedByFKLUPaymentMethod
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndPayParamChangedByFKLUPaymentMethod(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndPayParamChangedByFKLUPaymentMethod";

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
        } //SelectPayForPayStatusSavedAndPayParamChangedByFKLUPaymentMethod()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedandBackProcessedByFKLUPaymentMethod
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedandBackProcessedByFKLUPaymentMethod(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedandBackProcessedByFKLUPaymentMethod";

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
        } //SelectPayForPayStatusOpenedandBackProcessedByFKLUPaymentMethod()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUPaymentMethod
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUPaymentMethod(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUPaymentMethod";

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
        } //SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKLUPaymentMethod()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusNoneByFKPayBackProcessFirst
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusNoneByFKPayBackProcessFirst(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusNoneByFKPayBackProcessFirst";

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
        } //SelectPayForPayStatusNoneByFKPayBackProcessFirst()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedByFKPayBackProcessFirst
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedByFKPayBackProcessFirst(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedByFKPayBackProcessFirst";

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
        } //SelectPayForPayStatusOpenedByFKPayBackProcessFirst()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenandPaidByFKPayBackProcessFirst
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenandPaidByFKPayBackProcessFirst(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenandPaidByFKPayBackProcessFirst";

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
        } //SelectPayForPayStatusOpenandPaidByFKPayBackProcessFirst()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusClosedByFKPayBackProcessFirst
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusClosedByFKPayBackProcessFirst(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusClosedByFKPayBackProcessFirst";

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
        } //SelectPayForPayStatusClosedByFKPayBackProcessFirst()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSupersededByFKPayBackProcessFirst
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSupersededByFKPayBackProcessFirst(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSupersededByFKPayBackProcessFirst";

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
        } //SelectPayForPayStatusSupersededByFKPayBackProcessFirst()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessFirst
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessFirst(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessFirst";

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
        } //SelectPayForPayStatusSavedAndEmpChangedByFKPayBackProcessFirst()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessFirst
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessFirst(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessFirst";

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
        } //SelectPayForPayStatusSavedAndEmpPayFreqChangedByFKPayBackProcessFirst()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessFirst
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessFirst(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessFirst";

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
        } //SelectPayForPayStatusSavedAndPayParamChangedByFKPayBackProcessFirst()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessFirst
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessFirst(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessFirst";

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
        } //SelectPayForPayStatusOpenedandBackProcessedByFKPayBackProcessFirst()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessFirst
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessFirst(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessFirst";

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
        } //SelectPayForPayStatusPayPeriodNextNotAdvancePeriodByFKPayBackProcessFirst()
        //------------------------------------------------------------------------
        // <summary>
        // Runs spxSelectPayForPayStatusNoneByFKPayBackProcessPrevious
        // </summary>
        //------------------------------------------------------------------------
        public bool SelectPayForPayStatusNoneByFKPayBackProcessPrevious(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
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
                strSQLStatement = "spxSelectPayForPayStatusNoneByFKPayBackProcessPrevious";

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
        } //SelectPayForPayStatusNoneByFKPayBackProcessPrevious()
        //------------------------------------------------------------------------
        // <summary>
        // Moves the rows the command returns into Pay objects
        // </summary>
        //------------------------------------------------------------------------
        public bool PopulateList(ref SqlCommand rcmd, ref List<IXVENOR.Lists.Table.Pay> rlsPay)
        {
            bool blnSuccessful = true;

            try
            {
                SqlDataReader dtrPay = rcmd.ExecuteReader();
                while (dtrPay.Read())
                {
                    IXVENOR.Lists.Table.Pay myPay = new IXVENOR.Lists.Table.Pay();
                    myPay.lngPKPay = (int)dtrPay["lngPKPay"];
                    myPay.lngFKEmployee = (int)dtrPay["lngFKEmployee"];
                    myPay.lngFKDivision = (int)dtrPay["lngFKDivision"];
                    myPay.lngFKDepartment = (int)dtrPay["lngFKDepartment"];
                    myPay.lngFKLocation = (int)dtrPay["lngFKLocation"];
                    myPay.lngFKLUTaxYear = (int)dtrPay["lngFKLUTaxYear"];
                    myPay.lngFKLUPayFrequency = (int)dtrPay["lngFKLUPayFrequency"];
                    myPay.lngFKLUNICode = (int)dtrPay["lngFKLUNICode"];
                    myPay.lngFKLUPaymentMethod = (int)dtrPay["lngFKLUPaymentMethod"];
                    myPay.blnQPayMode = (bool)dtrPay["blnQPayMode"];
                    myPay.lngTaxWM = (int)dtrPay["lngTaxWM"];
                    myPay.lngPayWM = (int)dtrPay["lngPayWM"];
                    myPay.dtmPayDate = (DateTime)dtrPay["dtmPayDate"];
                    myPay.strTaxCode = dtrPay["strTaxCode"].ToString();
                    myPay.blnCumulativeTaxBasis = (bool)dtrPay["blnCumulativeTaxBasis"];
                    myPay.blnDirector = (bool)dtrPay["blnDirector"];
                    myPay.dtmDirectorDate = (DateTime)dtrPay["dtmDirectorDate"];
                    myPay.dblBFNIEarnings = (double)dtrPay["dblBFNIEarnings"];
                    myPay.dblBFNIGrs = (double)dtrPay["dblBFNIGrs"];
                    myPay.dblBFSSP = (double)dtrPay["dblBFSSP"];
                    myPay.dblBFSMP = (double)dtrPay["dblBFSMP"];
                    myPay.dblBFSPP = (double)dtrPay["dblBFSPP"];
                    myPay.dblBFSAP = (double)dtrPay["dblBFSAP"];
                    myPay.dblBFSLoan = (double)dtrPay["dblBFSLoan"];
                    myPay.dblBFWFTC = (double)dtrPay["dblBFWFTC"];
                    myPay.dblP45GP = (double)dtrPay["dblP45GP"];
                    myPay.dblP45Tax = (double)dtrPay["dblP45Tax"];
                    myPay.dblBFGP = (double)dtrPay["dblBFGP"];
                    myPay.dblBFTax = (double)dtrPay["dblBFTax"];
                    myPay.dblBFKTax = (double)dtrPay["dblBFKTax"];
                    myPay.dblBFRound = (double)dtrPay["dblBFRound"];
                    myPay.dblBFHolsTaken = (double)dtrPay["dblBFHolsTaken"];
                    myPay.dblBasicHrs = (double)dtrPay["dblBasicHrs"];
                    myPay.dblBasicRate = (double)dtrPay["dblBasicRate"];
                    myPay.dblBasicPay = (double)dtrPay["dblBasicPay"];
                    myPay.dblProRataDaysWorked = (double)dtrPay["dblProRataDaysWorked"];
                    myPay.dblProRataDaysInPeriod = (double)dtrPay["dblProRataDaysInPeriod"];
                    myPay.lngSSPDays = (int)dtrPay["lngSSPDays"];
                    myPay.dblSSPAmount = (double)dtrPay["dblSSPAmount"];
                    myPay.lngSSPStdDays = (int)dtrPay["lngSSPStdDays"];
                    myPay.lngSSPBasicAdj = (int)dtrPay["lngSSPBasicAdj"];
                    myPay.dblSSP = (double)dtrPay["dblSSP"];
                    myPay.dblSMP = (double)dtrPay["dblSMP"];
                    myPay.dblSPP = (double)dtrPay["dblSPP"];
                    myPay.dblSAP = (double)dtrPay["dblSAP"];
                    myPay.dblSMPReclaim = (double)dtrPay["dblSMPReclaim"];
                    myPay.dblHolDays = (double)dtrPay["dblHolDays"];
                    myPay.blnCalculateStudentLoan = (bool)dtrPay["blnCalculateStudentLoan"];
                    myPay.dblSLoanDedn = (double)dtrPay["dblSLoanDedn"];
                    myPay.dblNICars = (double)dtrPay["dblNICars"];
                    myPay.dblTaxGrs = (double)dtrPay["dblTaxGrs"];
                    myPay.dblNIEE = (double)dtrPay["dblNIEE"];
                    myPay.dblNIER = (double)dtrPay["dblNIER"];
                    myPay.dblNITotal = (double)dtrPay["dblNITotal"];
                    myPay.dblNIEeRebate = (double)dtrPay["dblNIEeRebate"];
                    myPay.dblNIErRebate = (double)dtrPay["dblNIErRebate"];
                    myPay.dblTax = (double)dtrPay["dblTax"];
                    myPay.dblNIEeRefund = (double)dtrPay["dblNIEeRefund"];
                    myPay.dblNIErRefund = (double)dtrPay["dblNIErRefund"];
                    myPay.strNIRefundNICode = dtrPay["strNIRefundNICode"].ToString();
                    myPay.dblNetPay = (double)dtrPay["dblNetPay"];
                    myPay.dblPayForPeriod = (double)dtrPay["dblPayForPeriod"];
                    myPay.dblPayCF = (double)dtrPay["dblPayCF"];
                    myPay.lngCFPeriods = (int)dtrPay["lngCFPeriods"];
                    myPay.dblKTaxUnpaid = (double)dtrPay["dblKTaxUnpaid"];
                    myPay.dblGrossPay = (double)dtrPay["dblGrossPay"];
                    myPay.dblTaxCredits = (double)dtrPay["dblTaxCredits"];
                    myPay.dblPensionDeductions = (double)dtrPay["dblPensionDeductions"];
                    myPay.dblOtherDeductions = (double)dtrPay["dblOtherDeductions"];
                    myPay.dblCFRound = (double)dtrPay["dblCFRound"];
                    myPay.lngNoWksPay = (int)dtrPay["lngNoWksPay"];
                    myPay.blnGrossToNet = (bool)dtrPay["blnGrossToNet"];
                    myPay.blnExactNICMethod = (bool)dtrPay["blnExactNICMethod"];
                    myPay.lngPayStatus = (int)dtrPay["lngPayStatus"];
                    myPay.lngFKPayBackProcessFirst = (int)dtrPay["lngFKPayBackProcessFirst"];
                    myPay.lngFKPayBackProcessPrevious = (int)dtrPay["lngFKPayBackProcessPrevious"];
                    myPay.lngFKPayBackProcessNext = (int)dtrPay["lngFKPayBackProcessNext"];
                    myPay.dtmCreationDate = (DateTime)dtrPay["dtmCreationDate"];
                    myPay.blnPrintAssistantRecord = (bool)dtrPay["blnPrintAssistantRecord"];
                    myPay.dblSPPReclaim = (double)dtrPay["dblSPPReclaim"];
                    myPay.dblSAPReclaim = (double)dtrPay["dblSAPReclaim"];
                    myPay.dblHolidayPayCredits = (double)dtrPay["dblHolidayPayCredits"];
                    myPay.blnReportsIgnore = (bool)dtrPay["blnReportsIgnore"];
                    myPay.dblCFHolsTaken = (double)dtrPay["dblCFHolsTaken"];
                    myPay.dblHolAllowance = (double)dtrPay["dblHolAllowance"];
                    myPay.blnHolidayHours = (bool)dtrPay["blnHolidayHours"];
                    myPay.dblCFTotalFreePayTD = (double)dtrPay["dblCFTotalFreePayTD"];
                    myPay.dblCFTotalTaxablePayTD = (double)dtrPay["dblCFTotalTaxablePayTD"];
                    myPay.dblBFTaxGrs = (double)dtrPay["dblBFTaxGrs"];
                    myPay.lngNIRecalcFromPeriod = (int)dtrPay["lngNIRecalcFromPeriod"];
                    myPay.blnPayslipPrinted = (bool)dtrPay["blnPayslipPrinted"];
                    myPay.blnP11NIPrinted = (bool)dtrPay["blnP11NIPrinted"];
                    myPay.blnP11TaxPrinted = (bool)dtrPay["blnP11TaxPrinted"];
                    myPay.blnP11ComboPrinted = (bool)dtrPay["blnP11ComboPrinted"];
                    myPay.blnP45Printed = (bool)dtrPay["blnP45Printed"];
                    myPay.blnFinalPayment = (bool)dtrPay["blnFinalPayment"];
                    myPay.strPayslipMessage = dtrPay["strPayslipMessage"].ToString();
                    myPay.lngChequeNumber = (int)dtrPay["lngChequeNumber"];
                    myPay.dblBFGrossPay = (double)dtrPay["dblBFGrossPay"];
                    myPay.dblCFGrossPay = (double)dtrPay["dblCFGrossPay"];
                    myPay.dblOSPP = (double)dtrPay["dblOSPP"];
                    myPay.dblOSPPReclaim = (double)dtrPay["dblOSPPReclaim"];
                    myPay.dblBFOSPP = (double)dtrPay["dblBFOSPP"];
                    myPay.blnDirectorsNIApplied = (bool)dtrPay["blnDirectorsNIApplied"];
                    myPay.lngFKRTILog = (int)dtrPay["lngFKRTILog"];
                    myPay.strBACSReference = dtrPay["strBACSReference"].ToString();
                    myPay.dblQEPRP = (double)dtrPay["dblQEPRP"];
                    myPay.dblDedTaxNIC = (double)dtrPay["dblDedTaxNIC"];
                    myPay.dblDedNoTaxNIC = (double)dtrPay["dblDedNoTaxNIC"];
                    myPay.dblDedTaxNoNIC = (double)dtrPay["dblDedTaxNoNIC"];
                    myPay.dblDedNoTaxNoNIC = (double)dtrPay["dblDedNoTaxNoNIC"];
                    myPay.dblUKlessForiegnTaxDeduction = (double)dtrPay["dblUKlessForiegnTaxDeduction"];
                    myPay.blnForiegnTaxDeduction = (bool)dtrPay["blnForiegnTaxDeduction"];
                    myPay.dblBFUKlessForiegnTaxDeduction = (double)dtrPay["dblBFUKlessForiegnTaxDeduction"];
                    myPay.dblBFForeignTax = (double)dtrPay["dblBFForeignTax"];
                    myPay.dblQualifyingEarnings = (double)dtrPay["dblQualifyingEarnings"];
                    myPay.lngLateSubmissionReason = (int)dtrPay["lngLateSubmissionReason"];
                    myPay.lngAEContZeroReason = (int)dtrPay["lngAEContZeroReason"];
                    myPay.dblErNICSaving = (double)dtrPay["dblErNICSaving"];
                    myPay.dblErNICReinvestment = (double)dtrPay["dblErNICReinvestment"];
                    myPay.blnStarterInPeriod = (bool)dtrPay["blnStarterInPeriod"];
                    myPay.blnLeaverInPeriod = (bool)dtrPay["blnLeaverInPeriod"];
                    myPay.dtmPRPStartDate = (DateTime)dtrPay["dtmPRPStartDate"];
                    myPay.dtmPRPEndDate = (DateTime)dtrPay["dtmPRPEndDate"];
                    myPay.dblSharedPL = (double)dtrPay["dblSharedPL"];
                    myPay.dblBFSharedPL = (double)dtrPay["dblBFSharedPL"];
                    myPay.dblSharedPLReclaim = (double)dtrPay["dblSharedPLReclaim"];
                    myPay.dtmDatePayslipEmailed = (DateTime)dtrPay["dtmDatePayslipEmailed"];
                    myPay.lngWPKPay = (long)dtrPay["lngWPKPay"];
                    myPay.lngenmPortalRowStatus = (int)dtrPay["lngenmPortalRowStatus"];
                    myPay.dtmUpdateContributionSubmissionsSent = (DateTime)dtrPay["dtmUpdateContributionSubmissionsSent"];
                    myPay.lngenmPRPDefinition = (int)dtrPay["lngenmPRPDefinition"];
                    myPay.dblPensionablePay = (double)dtrPay["dblPensionablePay"];
                    myPay.lngenmContributionSubmissionMethod = (int)dtrPay["lngenmContributionSubmissionMethod"];
                    myPay.lngenmContributionSubmissionStatus = (int)dtrPay["lngenmContributionSubmissionStatus"];
                    myPay.lngWFKEmployee = (int)dtrPay["lngWFKEmployee"];
                    myPay.lngenmInvoiceStatus = (int)dtrPay["lngenmInvoiceStatus"];
                    myPay.lngWFKPortalRegistration = (long)dtrPay["lngWFKPortalRegistration"];
                    myPay.dblTaxableBenefitTP = (double)dtrPay["dblTaxableBenefitTP"];
                    myPay.dblBFTaxableBenefit = (double)dtrPay["dblBFTaxableBenefit"];
                    myPay.blnBroughtForward = (bool)dtrPay["blnBroughtForward"];
                    myPay.lngenmReprocessingReason = (int)dtrPay["lngenmReprocessingReason"];
                    myPay.lngenmReprocessingCharge = (int)dtrPay["lngenmReprocessingCharge"];
                    myPay.lngFKPayrollGroup = (int)dtrPay["lngFKPayrollGroup"];
                    myPay.dblEENICReinvestment = (double)dtrPay["dblEENICReinvestment"];
                    myPay.dblEETaxReinvestment = (double)dtrPay["dblEETaxReinvestment"];
                    myPay.dblSmartPensionReinvestment = (double)dtrPay["dblSmartPensionReinvestment"];
                    myPay.strID = dtrPay["strID"].ToString();

                    rlsPay.Add(myPay);
                }
                dtrPay.Close();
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
        } //End PopulateList
    }
}
