/*
 * Fills a caller-supplied SqlCommand with the named parameters for one EYUNI record. The values
 * come either from a typed DataSet row or from a Lists.Table.EYUNI object. Both SetParameter
 * overloads add the same parameter names, with the same SqlDbTypes, in the same order, so one
 * command text can be fed by either source. An Update operation adds @lngPK ahead of the data
 * fields, and any other operation leaves it out. Each overload either returns true or rethrows the
 * exception it caught, and rcmd itself is never reassigned.
 */
using System;
using System.Data;
using System.Data.SqlClient;


namespace IXVENOR
{
	/// <summary>
	/// Summary description for clsDALEYUNIParameter.
	/// </summary>
	class clsDALEYUNIParameter
	{
		/// <summary>
		/// Checks each column with IsNull first, because reading a typed row's property on a DBNull
		/// column throws. A null column is sent as 0, 0d or an empty string, never as NULL. Each
		/// call appends to rcmd.Parameters, so calling it twice on one command adds every name
		/// twice.
		/// </summary>
		public bool SetParameter(ref SqlCommand rcmd,Datasets.Standard.dstEYUNI.tblEYUNIRow vdrEYUNI,clsEnum.enmSQLOperation venmSQLOperation)
		{
			Boolean tblnRet = true;
			try
			{
				// Only updates carry the key, so a command used for an insert must not refer to
				// @lngPK.
				if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrEYUNI.lngPKEYUNI;

                // The column name string must match the DataTable's column exactly;
                // DataRow.IsNull(string) throws when no column has that name.
                if (vdrEYUNI.IsNull("lngFKEYU"))
                    rcmd.Parameters.Add("@lngFKEYU", SqlDbType.Int).Value = 0;
                else
                    rcmd.Parameters.Add("@lngFKEYU", SqlDbType.Int).Value = vdrEYUNI.lngFKEYU;
                if (vdrEYUNI.IsNull("lngFKLUNICode"))
                    rcmd.Parameters.Add("@lngFKLUNICode", SqlDbType.Int).Value = 0;
                else
                    rcmd.Parameters.Add("@lngFKLUNICode", SqlDbType.Int).Value = vdrEYUNI.lngFKLUNICode;
                // Worked case: a row whose dblUptoLEL is DBNull sends 0d, so once saved, a missing
                // amount and a real zero look the same in the database.
                if (vdrEYUNI.IsNull("dblUptoLEL"))
                    rcmd.Parameters.Add("@dblUptoLEL", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblUptoLEL", SqlDbType.Float).Value = vdrEYUNI.dblUptoLEL;
                if (vdrEYUNI.IsNull("dblLELtoPT"))
                    rcmd.Parameters.Add("@dblLELtoPT", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblLELtoPT", SqlDbType.Float).Value = vdrEYUNI.dblLELtoPT;
                if (vdrEYUNI.IsNull("dblPTtoUAP"))
                    rcmd.Parameters.Add("@dblPTtoUAP", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblPTtoUAP", SqlDbType.Float).Value = vdrEYUNI.dblPTtoUAP;
                if (vdrEYUNI.IsNull("dblUAPtoUEL"))
                    rcmd.Parameters.Add("@dblUAPtoUEL", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblUAPtoUEL", SqlDbType.Float).Value = vdrEYUNI.dblUAPtoUEL;
                if (vdrEYUNI.IsNull("dblEmployeeNI"))
                    rcmd.Parameters.Add("@dblEmployeeNI", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblEmployeeNI", SqlDbType.Float).Value = vdrEYUNI.dblEmployeeNI;
                if (vdrEYUNI.IsNull("dblEmployerNI"))
                    rcmd.Parameters.Add("@dblEmployerNI", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblEmployerNI", SqlDbType.Float).Value = vdrEYUNI.dblEmployerNI;
                // A null strSCON is sent as an empty string rather than NULL.
                if (vdrEYUNI.IsNull("strSCON"))
                    rcmd.Parameters.Add("@strSCON", SqlDbType.NChar).Value = "";
                else
                    rcmd.Parameters.Add("@strSCON", SqlDbType.NChar).Value = vdrEYUNI.strSCON;
                if (vdrEYUNI.IsNull("dblGrossEarningsForNICs"))
                    rcmd.Parameters.Add("@dblGrossEarningsForNICs", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblGrossEarningsForNICs", SqlDbType.Float).Value = vdrEYUNI.dblGrossEarningsForNICs;
                if (vdrEYUNI.IsNull("dblPTtoUEL"))
                    rcmd.Parameters.Add("@dblPTtoUEL", SqlDbType.Float).Value = 0d;
                else
                    rcmd.Parameters.Add("@dblPTtoUEL", SqlDbType.Float).Value = vdrEYUNI.dblPTtoUEL;
                
                // Like the other Int keys, a null previous-year link becomes 0, so 0 is how a
                // missing link reaches the database.
                if (vdrEYUNI.IsNull("lngFKEYUNIPreviousYear"))
                    rcmd.Parameters.Add("@lngFKEYUNIPreviousYear", SqlDbType.Int).Value = 0;
                else
                    rcmd.Parameters.Add("@lngFKEYUNIPreviousYear", SqlDbType.Int).Value = vdrEYUNI.lngFKEYUNIPreviousYear;
			}
			catch (SqlException rex)
			{
				// The throw leaves the method at once, so false is never returned; failure reaches
				// the caller only as the rethrown exception.
				tblnRet = false;
				throw(rex);
			}
			catch (Exception ex)
			{
				tblnRet = false;
				throw(ex);
			}			
			// Reached only after every parameter was added, so the value here is always true.
			return tblnRet;
		}

        /// <summary>
        /// Takes the values from a plain object, so no DBNull check applies. Each numeric if sends
        /// the field's own value on both branches, so 0 goes through as 0 and any other value as
        /// itself.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, Lists.Table.EYUNI vobjEYUNI, clsEnum.enmSQLOperation venmSQLOperation)
        {
            Boolean tblnRet = true;
            try
            {
                // Same key rule as the row overload: @lngPK is added only for Update.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjEYUNI.lngPKEYUNI;

                if (vobjEYUNI.lngFKEYU == 0)
                    rcmd.Parameters.Add("@lngFKEYU", SqlDbType.Int).Value = vobjEYUNI.lngFKEYU;
                else
                    rcmd.Parameters.Add("@lngFKEYU", SqlDbType.Int).Value = vobjEYUNI.lngFKEYU;
                if (vobjEYUNI.lngFKLUNICode == 0)
                    rcmd.Parameters.Add("@lngFKLUNICode", SqlDbType.Int).Value = vobjEYUNI.lngFKLUNICode;
                else
                    rcmd.Parameters.Add("@lngFKLUNICode", SqlDbType.Int).Value = vobjEYUNI.lngFKLUNICode;
                if (vobjEYUNI.dblUptoLEL == 0)
                    rcmd.Parameters.Add("@dblUptoLEL", SqlDbType.Float).Value = vobjEYUNI.dblUptoLEL;
                else
                    rcmd.Parameters.Add("@dblUptoLEL", SqlDbType.Float).Value = vobjEYUNI.dblUptoLEL;
                if (vobjEYUNI.dblLELtoPT == 0)
                    rcmd.Parameters.Add("@dblLELtoPT", SqlDbType.Float).Value = vobjEYUNI.dblLELtoPT;
                else
                    rcmd.Parameters.Add("@dblLELtoPT", SqlDbType.Float).Value = vobjEYUNI.dblLELtoPT;
                if (vobjEYUNI.dblPTtoUAP == 0)
                    rcmd.Parameters.Add("@dblPTtoUAP", SqlDbType.Float).Value = vobjEYUNI.dblPTtoUAP;
                else
                    rcmd.Parameters.Add("@dblPTtoUAP", SqlDbType.Float).Value = vobjEYUNI.dblPTtoUAP;
                if (vobjEYUNI.dblUAPtoUEL == 0)
                    rcmd.Parameters.Add("@dblUAPtoUEL", SqlDbType.Float).Value = vobjEYUNI.dblUAPtoUEL;
                else
                    rcmd.Parameters.Add("@dblUAPtoUEL", SqlDbType.Float).Value = vobjEYUNI.dblUAPtoUEL;
                if (vobjEYUNI.dblEmployeeNI == 0)
                    rcmd.Parameters.Add("@dblEmployeeNI", SqlDbType.Float).Value = vobjEYUNI.dblEmployeeNI;
                else
                    rcmd.Parameters.Add("@dblEmployeeNI", SqlDbType.Float).Value = vobjEYUNI.dblEmployeeNI;
                if (vobjEYUNI.dblEmployerNI == 0)
                    rcmd.Parameters.Add("@dblEmployerNI", SqlDbType.Float).Value = vobjEYUNI.dblEmployerNI;
                else
                    rcmd.Parameters.Add("@dblEmployerNI", SqlDbType.Float).Value = vobjEYUNI.dblEmployerNI;
                // strSCON is the one field whose branches differ. A null reference becomes an
                // empty string, while any non-null string, including an empty one, is sent as is.
                if (vobjEYUNI.strSCON == null)
                    rcmd.Parameters.Add("@strSCON", SqlDbType.NChar).Value = "";
                else
                    rcmd.Parameters.Add("@strSCON", SqlDbType.NChar).Value = vobjEYUNI.strSCON;
                if (vobjEYUNI.dblGrossEarningsForNICs == 0)
                    rcmd.Parameters.Add("@dblGrossEarningsForNICs", SqlDbType.Float).Value = vobjEYUNI.dblGrossEarningsForNICs;
                else
                    rcmd.Parameters.Add("@dblGrossEarningsForNICs", SqlDbType.Float).Value = vobjEYUNI.dblGrossEarningsForNICs;
                if (vobjEYUNI.dblPTtoUEL == 0)
                    rcmd.Parameters.Add("@dblPTtoUEL", SqlDbType.Float).Value = vobjEYUNI.dblPTtoUEL;
                else
                    rcmd.Parameters.Add("@dblPTtoUEL", SqlDbType.Float).Value = vobjEYUNI.dblPTtoUEL;

                // Zero and non-zero alike reach @lngFKEYUNIPreviousYear unchanged, which matches
                // the 0 the row overload substitutes for a null link.
                if (vobjEYUNI.lngFKEYUNIPreviousYear == 0)
                    rcmd.Parameters.Add("@lngFKEYUNIPreviousYear", SqlDbType.Int).Value = vobjEYUNI.lngFKEYUNIPreviousYear;
                else
                    rcmd.Parameters.Add("@lngFKEYUNIPreviousYear", SqlDbType.Int).Value = vobjEYUNI.lngFKEYUNIPreviousYear;
            }
            catch (SqlException rex)
            {
                // As in the row overload, control leaves by the rethrow, so this overload also
                // either returns true or throws.
                tblnRet = false;
                throw (rex);
            }
            catch (Exception ex)
            {
                tblnRet = false;
                throw (ex);
            }
            return tblnRet;
        }
	}
}
