/*
 * Pay-record data access through SQL Server stored procedures. Each method gets a connection
 * string from clsConnection, opens its own SqlConnection inside a using block, and runs a single
 * procedure. Two methods fill a caller-supplied typed DataTable passed by ref. The third runs an
 * update and returns the affected count through an output parameter. Every method returns false
 * when nothing comes back or nothing is updated, and rethrows any exception after clearing the
 * flag, so callers must handle both a false return and a thrown error.
 */
using System;
using System.Data.SqlClient;
using GalneRen;

namespace IXVENOR
{
    public partial class clsDALPay
    {
        /// <summary>
        /// Fills rdtPay with the rows the procedure returns for the key vintFK. If
        /// GetConnectionString reports false, the result stays false, because nothing later sets
        /// the flag back to true.
        /// </summary>
        public bool SelectByFKEmployeeNotSuperseded(int vintFK, ref IXVENOR.Datasets.Standard.dstPay.tblPayDataTable rdtPay)
        {
            bool blnSuccess = true;
            String strStoredProcedureName = "";
            string strConnectionString = "";
            
            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccess = objclsConnection.GetConnectionString(ref strConnectionString);
                using (SqlConnection objSQLConnection = new SqlConnection(strConnectionString))
                {
                SqlCommand objSQLCommand = new SqlCommand();
                objSQLCommand.CommandType = System.Data.CommandType.StoredProcedure;

                //tblPay
                strStoredProcedureName = "spxSelectByFKForPayByEmployeeNotSuperseded";
                objSQLCommand.CommandText = strStoredProcedureName;
                // The key is sent as @lngFK, typed Int, matching the int argument.
                objSQLCommand.Parameters.Add("@lngFK", System.Data.SqlDbType.Int).Value = vintFK;
                objSQLCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                // Load consumes the reader and adds to whatever rdtPay already holds. A table
                // passed in with 3 rows therefore still counts 3 even when the procedure returns
                // none.
                rdtPay.Load(objSQLCommand.ExecuteReader());
                // An empty result is reported through the return value rather than an exception.
                // The caller gets false along with an unchanged table.
                if (rdtPay.Rows.Count == 0)
                { blnSuccess = false; }
                objSQLConnection.Close();
                }
            }
            catch (SqlException oExSQL)
            {
                blnSuccess = false;
                throw oExSQL;
            }
            catch (Exception oEx)
            {
                System.Data.DataRow[] ErrRow = rdtPay.GetErrors();
                blnSuccess = false;
                throw oEx;
            }

            return blnSuccess;
        }


        /// <summary>
        /// Same read pattern as the employee lookup, keyed by a string identifier. The rows are
        /// loaded into the extended dependency DataTable.
        /// </summary>
        public bool SelectPayDependencybystrID( string vstrID, ref IXVENOR.Datasets.Extended.dstxPayDependencyBystrID.spxSelectPayDependancybystrIDDataTable rdtPayDependency)
        {

            bool blnSuccess = true;
            String strStoredProcedureName = "";
            string strConnectionString = "";

            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccess = objclsConnection.GetConnectionString(ref strConnectionString);
                using (SqlConnection objSQLConnection = new SqlConnection(strConnectionString))
                {
                SqlCommand objSQLCommand = new SqlCommand();
                objSQLCommand.CommandType = System.Data.CommandType.StoredProcedure;

                strStoredProcedureName = "spxSelectPayDependancybystrID";
                objSQLCommand.CommandText = strStoredProcedureName;
                // The identifier is passed as VarChar under the name @strID.
                objSQLCommand.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = vstrID;
                
                objSQLCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                rdtPayDependency.Load(objSQLCommand.ExecuteReader());
                // As above, zero rows after Load yields false, while exceptions are left to the
                // catch blocks below.
                if (rdtPayDependency.Rows.Count == 0)
                { blnSuccess = false; }
                objSQLConnection.Close();
                }
            }
            catch (SqlException oExSQL)
            {
                blnSuccess = false;
                throw oExSQL;
            }
            catch (Exception oEx)
            {
                System.Data.DataRow[] ErrRow = rdtPayDependency.GetErrors();
                blnSuccess = false;
                throw oEx;
            }


            return blnSuccess;
        }

        /// <summary>
        /// Runs one bulk update over the employees matched by the organisational filters, the pay
        /// frequency and the period range From..To. The three status keys and the selection type
        /// are passed through unchanged. The number of rows the procedure reports as updated is
        /// written to intRowsAffected.
        /// </summary>
        public bool CloseAllForPayPeriod(int lngFKCompany, int lngFKDivision, int lngFKDepartment, int lngFKLocation,
                                    int lngFKLUPayFrequency, int lngPayPeriodFrom, int lngPayPeriodTo, int lngFKLUPayrollStatusOnHold, int lngEmployeeSelectionType, int lngFKLUPayrollStatusDueToLeave, int lngFKLUPayrollStatusLeft,
                                        ref int intRowsAffected)
        {
            bool blnSuccess = true;
            
            string strConnectionString = "";
            String strStoredProcedureName = "";
            try
            {
                clsConnection objclsConnection = new clsConnection();
                blnSuccess = objclsConnection.GetConnectionString(ref strConnectionString);
                using (SqlConnection objSQLConnection = new SqlConnection(strConnectionString))
                {
                SqlCommand objSQLCommand = new SqlCommand();
                objSQLCommand.CommandType = System.Data.CommandType.StoredProcedure;
                strStoredProcedureName = "spxUpdateCloseAll30ForPayPeriod";
                objSQLCommand.CommandText = strStoredProcedureName;

                objSQLCommand.Parameters.Add("@lngFKCompany", System.Data.SqlDbType.Int).Value = lngFKCompany;
                objSQLCommand.Parameters.Add("@lngFKDivision", System.Data.SqlDbType.Int).Value = lngFKDivision;
                objSQLCommand.Parameters.Add("@lngFKDepartment", System.Data.SqlDbType.Int).Value = lngFKDepartment;
                objSQLCommand.Parameters.Add("@lngFKLocation", System.Data.SqlDbType.Int).Value = lngFKLocation;
                objSQLCommand.Parameters.Add("@lngFKLUPayFrequency", System.Data.SqlDbType.Int).Value = lngFKLUPayFrequency;
                objSQLCommand.Parameters.Add("@lngPayPeriodFrom", System.Data.SqlDbType.Int).Value = lngPayPeriodFrom;
                objSQLCommand.Parameters.Add("@lngPayPeriodTo", System.Data.SqlDbType.Int).Value = lngPayPeriodTo;
                objSQLCommand.Parameters.Add("@lngFKLUPayrollStatusOnHold", System.Data.SqlDbType.Int).Value = lngFKLUPayrollStatusOnHold;
                objSQLCommand.Parameters.Add("@lngEmployeeSelectionType", System.Data.SqlDbType.Int).Value = lngEmployeeSelectionType;
                objSQLCommand.Parameters.Add("@lngFKLUPayrollStatusDueToLeave", System.Data.SqlDbType.Int).Value = lngFKLUPayrollStatusDueToLeave;
                objSQLCommand.Parameters.Add("@lngFKLUPayrollStatusLeft", System.Data.SqlDbType.Int).Value = lngFKLUPayrollStatusLeft;
                
                // @blnDebug is always sent as 0 on this path.
                objSQLCommand.Parameters.Add("@blnDebug", System.Data.SqlDbType.Int).Value = 0;
                // Output parameter that the procedure fills with its update count. It can only be
                // read once ExecuteNonQuery has returned.
                SqlParameter objParamRowsInserted = new SqlParameter("@intRowsUpdated", System.Data.SqlDbType.Int);
                objParamRowsInserted.Direction = System.Data.ParameterDirection.Output;
                objSQLCommand.Parameters.Add(objParamRowsInserted);

                objSQLCommand.Connection = objSQLConnection;
                objSQLConnection.Open();
                objSQLCommand.ExecuteNonQuery();

                // The cast expects an integer. If the procedure leaves the output as NULL, Value
                // is DBNull, the cast throws InvalidCastException, and the general catch rethrows
                // it.
                intRowsAffected = (int)objParamRowsInserted.Value;
                // A count of 0, for example when no employees match the filters, returns false
                // while intRowsAffected is still set to 0. Callers can therefore tell "nothing to
                // close" apart from an exception.
                if (intRowsAffected == 0)
                { blnSuccess = false; }

                objSQLConnection.Close();
                }
            }
            catch (SqlException oExSQL)
            {
                // The flag is cleared before rethrowing, but the caller never sees it because the
                // exception ends the call.
                blnSuccess = false;
                throw oExSQL;
            }
            catch (Exception oEx)
            {
                blnSuccess = false;
                throw oEx;
            }

            return blnSuccess;
        }

    }
}
