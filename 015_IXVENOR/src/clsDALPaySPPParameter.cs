/*
 * Fills the parameters of a caller-supplied SqlCommand with one SPP entry of a pay record, from
 * either a typed tblPaySPP row or a PaySPP object. Both overloads add seven parameters in the same
 * order, with @lngPK first only on Update. Missing values are replaced with 0, false or an empty
 * string, and the two dates with clsDefaultColumnValues.dtm_DEFAULT_VALUE, so no parameter is
 * given DBNull.
 */
namespace IXVENOR
{
    using System;
    using System.Data.SqlClient;
    using static IXVENOR.Datasets.Standard.dstPaySPP;
    using IXVENOR.Lists.Table;

    internal class clsDALPaySPPParameter
    {
        /// <summary>
        /// Reads each column of the typed row by name with IsNull before using its typed property.
        /// Parameters are appended to rcmd.Parameters and never replaced.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, tblPaySPPRow vdrPaySPP, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnReturn = true;
            try
            {

                // Example: an Update of a row with lngPKPaySPP = 9 sends @lngPK = 9 plus seven
                // more parameters, while an Insert sends only the seven.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vdrPaySPP.lngPKPaySPP;

                if(vdrPaySPP.IsNull("lngFKPay") != true)
                    rcmd.Parameters.Add("@lngFKPay", System.Data.SqlDbType.Int).Value = vdrPaySPP.lngFKPay;
                else
                    rcmd.Parameters.Add("@lngFKPay", System.Data.SqlDbType.Int).Value = 0;

                // A DBNull start or end date is sent as clsDefaultColumnValues.dtm_DEFAULT_VALUE
                // rather than NULL. That value, not NULL, therefore marks a missing date in what
                // the command sends.
                if (vdrPaySPP.IsNull("dtmSPPStartDate") != true)
                    rcmd.Parameters.Add("@dtmSPPStartDate", System.Data.SqlDbType.DateTime).Value = vdrPaySPP.dtmSPPStartDate;
                else
                    rcmd.Parameters.Add("@dtmSPPStartDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;

                if (vdrPaySPP.IsNull("dtmSPPEndDate") != true)
                    rcmd.Parameters.Add("@dtmSPPEndDate", System.Data.SqlDbType.DateTime).Value = vdrPaySPP.dtmSPPEndDate;
                else
                    rcmd.Parameters.Add("@dtmSPPEndDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;

                // Example: a DBNull dblSPPAmount sends @dblSPPAmount = 0d.
                if (vdrPaySPP.IsNull("dblSPPAmount") != true)
                    rcmd.Parameters.Add("@dblSPPAmount", System.Data.SqlDbType.Float).Value = vdrPaySPP.dblSPPAmount;
                else
                    rcmd.Parameters.Add("@dblSPPAmount", System.Data.SqlDbType.Float).Value = 0d;

                // blnSPPNotDue and strSPPNotDueReason are tested separately, so a true flag with a
                // DBNull reason sends true and an empty string.
                if (vdrPaySPP.IsNull("blnSPPNotDue") != true)
                    rcmd.Parameters.Add("@blnSPPNotDue", System.Data.SqlDbType.Bit).Value = vdrPaySPP.blnSPPNotDue;
                else
                    rcmd.Parameters.Add("@blnSPPNotDue", System.Data.SqlDbType.Bit).Value = false;

                if (vdrPaySPP.IsNull("strSPPNotDueReason") != true)
                    rcmd.Parameters.Add("@strSPPNotDueReason", System.Data.SqlDbType.NVarChar).Value = vdrPaySPP.strSPPNotDueReason;
                else
                    rcmd.Parameters.Add("@strSPPNotDueReason", System.Data.SqlDbType.NVarChar).Value = "";

                // strID alone is typed VarChar, and a DBNull value is sent as "".
                if (vdrPaySPP.IsNull("strID") != true)
                    rcmd.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = vdrPaySPP.strID;
                else
                    rcmd.Parameters.Add("@strID",  System.Data.SqlDbType.VarChar).Value = "";

            }
            catch (SqlException e)
            {
                blnReturn = false;
                throw e;
            }


            catch (Exception e)
            {
                blnReturn = false;
                // Any failure, such as IsNull on a column name the table lacks, is thrown again,
                // and parameters added before it stay on rcmd.
                throw e;
            }
            return blnReturn;
        }

        /// <summary>
        /// Sends the same names, types, order and fallbacks as the row overload, reading a PaySPP
        /// object and comparing each property with null.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, PaySPP vobjPaySPP, clsEnum.enmSQLOperation venmSQLOperation)
        {
            bool blnReturn = true;
            try
            {

                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjPaySPP.lngPKPaySPP;

                if (vobjPaySPP.lngFKPay != null)
                    rcmd.Parameters.Add("@lngFKPay", System.Data.SqlDbType.Int).Value = vobjPaySPP.lngFKPay;
                else
                    rcmd.Parameters.Add("@lngFKPay", System.Data.SqlDbType.Int).Value = 0;

                // A null date property gets the same dtm_DEFAULT_VALUE fallback as a DBNull column
                // in the row overload.
                if (vobjPaySPP.dtmSPPStartDate != null)
                    rcmd.Parameters.Add("@dtmSPPStartDate", System.Data.SqlDbType.DateTime).Value = vobjPaySPP.dtmSPPStartDate;
                else
                    rcmd.Parameters.Add("@dtmSPPStartDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;

                if (vobjPaySPP.dtmSPPEndDate != null)
                    rcmd.Parameters.Add("@dtmSPPEndDate", System.Data.SqlDbType.DateTime).Value = vobjPaySPP.dtmSPPEndDate;
                else
                    rcmd.Parameters.Add("@dtmSPPEndDate", System.Data.SqlDbType.DateTime).Value = clsDefaultColumnValues.dtm_DEFAULT_VALUE;

                // Example: dblSPPAmount = 150 sends 150, and null sends 0.
                if (vobjPaySPP.dblSPPAmount != null)
                    rcmd.Parameters.Add("@dblSPPAmount", System.Data.SqlDbType.Float).Value = vobjPaySPP.dblSPPAmount;
                else
                    rcmd.Parameters.Add("@dblSPPAmount", System.Data.SqlDbType.Float).Value = 0;

                if (vobjPaySPP.blnSPPNotDue != null)
                    rcmd.Parameters.Add("@blnSPPNotDue", System.Data.SqlDbType.Bit).Value = vobjPaySPP.blnSPPNotDue;
                else
                    rcmd.Parameters.Add("@blnSPPNotDue", System.Data.SqlDbType.Bit).Value = false;

                if (vobjPaySPP.strSPPNotDueReason != null)
                    rcmd.Parameters.Add("@strSPPNotDueReason", System.Data.SqlDbType.NVarChar).Value = vobjPaySPP.strSPPNotDueReason;
                else
                    rcmd.Parameters.Add("@strSPPNotDueReason", System.Data.SqlDbType.NVarChar).Value = "";

                // strID stays the last parameter and the only VarChar one, and null becomes "".
                if (vobjPaySPP.strID != null)
                    rcmd.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = vobjPaySPP.strID;
                else
                    rcmd.Parameters.Add("@strID", System.Data.SqlDbType.VarChar).Value = "";

            }
            catch (SqlException e)
            {
                blnReturn = false;
                throw e;
            }


            catch (Exception e)
            {
                blnReturn = false;
                throw e;
            }
            return blnReturn;
        }
    }
}
