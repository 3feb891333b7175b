/*
 * Reads apprentice levy figures for a company through two SQL Server stored procedures. Both
 * methods build their connection from the string filled in by clsConnection.GetConnectionString
 * and pass the company key as a parameter. Each reports through a bool plus a ref argument: the
 * first loads NI gross rows into a typed DataTable supplied by the caller, and the second reads a
 * single pay bill total for one pay period. Any exception is rethrown unchanged, so callers get
 * either a thrown exception or a result flag.
 */
using System;
using System.Data.SqlClient;
using System.Data;
using IXVENOR.Datasets.Extended;
using IXVENOR;
using IXVENOR.Datasets;
using IXVENOR.Lists.Table;

namespace IXVENOR
{
    public class clsDALApprenticeLevy
    {

        /// <summary>
        /// Adds the procedure's rows to the caller's table through DataTable.Load and returns false
        /// when the table ends up empty, so an empty result is reported rather than thrown. The
        /// table is not cleared first, so rows already in it stay and count toward that emptiness
        /// check.
        /// </summary>
        public bool SelectRowsForApprenticeLevyNIGrsByCompany(int vlngPKCompany, ref dstxApprenticeLevyNIGrsByCompany.vwApprenticeLevyNIGrsByCompanyDataTable rdtApprenticeLevyNIGrsByCompany)
        {
            bool blnSuccessInd = true;
            //Create variables
            string strSQLStatement = "";
            string strConnectionString = "";

            try
            {
                //get the datasource and database name
                clsConnection objclsConnection = new clsConnection();

                blnSuccessInd = objclsConnection.GetConnectionString(ref strConnectionString);
                // The using block closes the connection once the reader has been fully loaded,
                // before the row count is checked.
                using (SqlConnection objConn = new SqlConnection(strConnectionString))
                {

                //Create a SQLCommand object
                SqlCommand objSelectCommand = new SqlCommand();

                objSelectCommand.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spxSelectApprenticeLevyNIGrsByCompany";

                //ApprenticeLevy
                SqlParameter objSelectParameterApprenticeLevy = new SqlParameter("@lngPKCompany", vlngPKCompany);
                objSelectCommand.Parameters.Add(objSelectParameterApprenticeLevy);

                objSelectCommand.CommandText = strSQLStatement;
                objSelectCommand.Connection = objConn;
                objConn.Open();

                // Fill the datatable                                                    
                using (SqlDataReader objReader = objSelectCommand.ExecuteReader())
                {
                    rdtApprenticeLevyNIGrsByCompany.Load(objReader);
                }
                }

                if  (rdtApprenticeLevyNIGrsByCompany.Rows.Count == 0)
                    blnSuccessInd = false;

            }
            catch (SqlException)
            {
                blnSuccessInd = false;
                // A bare throw keeps the original stack trace, so SQL errors reach the caller as
                // exceptions rather than as a false return.
                throw;
            }
            catch (Exception)
            {
                blnSuccessInd = false;
                throw;
            }
            return blnSuccessInd;
        }

        /// <summary>
        /// Takes the first column of the first row that the procedure returns as the total. A total
        /// of zero or below yields false: a result of 0 or -12.5 returns false, while 1500.75
        /// returns true, and in each case the value is still written to the ref argument.
        /// </summary>
        public bool SelectApprenticeLevyNIGrsByCompanyAndPeriodSUM(int vlngPKCompany, int vintPayPeriod, ref double rdblTotalPayBill)
        {
            bool blnSuccess = true;
            //Create variables
            string strSQLStatement = "";
            string strConnectionString = "";

            try
            {
                //get the datasource and database name
                clsConnection objclsConnection = new clsConnection();

                blnSuccess = objclsConnection.GetConnectionString(ref strConnectionString);
                SqlConnection objConn = new SqlConnection(strConnectionString);

                //Create a SQLCommand object
                SqlCommand objSelectCommand = new SqlCommand();
                

                objSelectCommand.CommandType = CommandType.StoredProcedure;
                strSQLStatement = "spxSelectApprenticeLevyNIGrsByCompanyAndPeriodSUM";

                // Typed parameters fix both values as SQL int, unlike the first method, where
                // SqlParameter infers the type from the value.
                objSelectCommand.Parameters.Add("@lngPKCompany", SqlDbType.Int).Value = vlngPKCompany;
                objSelectCommand.Parameters.Add("@intPayPeriod", SqlDbType.Int).Value = vintPayPeriod;
                objSelectCommand.CommandText = strSQLStatement;
                objSelectCommand.Connection = objConn;
                objConn.Open();

                object returnValue = objSelectCommand.ExecuteScalar();

                // When no row comes back, ExecuteScalar gives null, so rdblTotalPayBill keeps
                // whatever value the caller passed in, and the check below tests that value.
                if(returnValue != null)
                {
                    rdblTotalPayBill = Convert.ToDouble(returnValue);
                }
                    
             
                if (rdblTotalPayBill <= 0)
                    blnSuccess = false;
                objConn.Close();


            }
            catch (SqlException)
            {
                blnSuccess = false;
                throw;
            }
            catch (Exception)
            {
                blnSuccess = false;
                throw;
            }
            return blnSuccess;
        }
    }
}
