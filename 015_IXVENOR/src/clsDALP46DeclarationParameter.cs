/*
 * Copies one declaration record onto a SqlCommand as twelve typed parameters, with @lngPK added in
 * front of them when the operation is Update. The source is either a typed dataset row or a list
 * object. For a row, null columns are replaced by 0, false or an empty string. For an object, only
 * the three string fields get a fallback and the rest are bound as they stand. Both overloads add
 * the parameters in the same order with the same SQL types, so either one can prepare the same
 * command. Failures reach the caller only as rethrown exceptions.
 */
using IXVENOR.Datasets.Standard;
using System;
using System.Data;
using System.Data.SqlClient;

namespace IXVENOR {
    internal class clsDALP46DeclarationParameter {
        #region SetParameter dr

        /// <summary>
        /// Each column is tested with IsNull before its typed property is read, because the
        /// generated property throws on DBNull. The row's table therefore has to contain every
        /// named column, or IsNull itself throws. The method returns true whenever it returns
        /// normally.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, dstP46Declaration.tblP46DeclarationRow vdrP46Declaration, clsEnum.enmSQLOperation venmSQLOperation) {
            bool blnReturn = true;
            try {
                // The key is bound only for Update; for other operations lngPKP46Declaration is
                // never read.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update) {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vdrP46Declaration.lngPKP46Declaration;
                }

                // A row with no employee link binds @lngFKEmployee = 0 rather than DBNull.
                if (vdrP46Declaration.IsNull("lngFKEmployee")) {
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = 0;
                } else {
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vdrP46Declaration.lngFKEmployee;
                }

                // Each of the declaration flags falls back to false when its column is null.
                if (vdrP46Declaration.IsNull("blnDeclaration1")) {
                    rcmd.Parameters.Add("@blnDeclaration1", SqlDbType.Bit).Value = false;
                } else {
                    rcmd.Parameters.Add("@blnDeclaration1", SqlDbType.Bit).Value = vdrP46Declaration.blnDeclaration1;
                }

                if (vdrP46Declaration.IsNull("blnDeclaration2")) {
                    rcmd.Parameters.Add("@blnDeclaration2", SqlDbType.Bit).Value = false;
                } else {
                    rcmd.Parameters.Add("@blnDeclaration2", SqlDbType.Bit).Value = vdrP46Declaration.blnDeclaration2;
                }

                if (vdrP46Declaration.IsNull("blnDeclaration3")) {
                    rcmd.Parameters.Add("@blnDeclaration3", SqlDbType.Bit).Value = false;
                } else {
                    rcmd.Parameters.Add("@blnDeclaration3", SqlDbType.Bit).Value = vdrP46Declaration.blnDeclaration3;
                }

                // A null class is sent as 0, indistinguishable on the database side from a real 0.
                if (vdrP46Declaration.IsNull("lngP46Class")) {
                    rcmd.Parameters.Add("@lngP46Class", SqlDbType.Int).Value = 0;
                } else {
                    rcmd.Parameters.Add("@lngP46Class", SqlDbType.Int).Value = vdrP46Declaration.lngP46Class;
                }

                // A null correlation ID becomes an empty string. No size is given, so the NVarChar
                // length follows the value.
                if (vdrP46Declaration.IsNull("strP46CorrelationID")) {
                    rcmd.Parameters.Add("@strP46CorrelationID", SqlDbType.NVarChar).Value = "";
                } else {
                    rcmd.Parameters.Add("@strP46CorrelationID", SqlDbType.NVarChar).Value = vdrP46Declaration.strP46CorrelationID;
                }

                // A null status is likewise bound as an empty string.
                if (vdrP46Declaration.IsNull("strP46Status")) {
                    rcmd.Parameters.Add("@strP46Status", SqlDbType.NVarChar).Value = "";
                } else {
                    rcmd.Parameters.Add("@strP46Status", SqlDbType.NVarChar).Value = vdrP46Declaration.strP46Status;
                }

                // A null printed flag is bound as false.
                if (vdrP46Declaration.IsNull("blnPrinted")) {
                    rcmd.Parameters.Add("@blnPrinted", SqlDbType.Bit).Value = false;
                } else {
                    rcmd.Parameters.Add("@blnPrinted", SqlDbType.Bit).Value = vdrP46Declaration.blnPrinted;
                }

                // A null error text is bound as an empty string, so a row with no error and a row
                // with an empty error send the same value.
                if (vdrP46Declaration.IsNull("strP46Error")) {
                    rcmd.Parameters.Add("@strP46Error", SqlDbType.NVarChar).Value = "";
                } else {
                    rcmd.Parameters.Add("@strP46Error", SqlDbType.NVarChar).Value = vdrP46Declaration.strP46Error;
                }

                // A null value here is bound as false like the other flags.
                if (vdrP46Declaration.IsNull("blnSLoan")) {
                    rcmd.Parameters.Add("@blnSLoan", SqlDbType.Bit).Value = false;
                } else {
                    rcmd.Parameters.Add("@blnSLoan", SqlDbType.Bit).Value = vdrP46Declaration.blnSLoan;
                }

                // This column and parameter follow the same rule as the other flags: null binds
                // false.
                if (vdrP46Declaration.IsNull("BLNDECLARATION4")) {
                    rcmd.Parameters.Add("@BLNDECLARATION4", SqlDbType.Bit).Value = false;
                } else {
                    rcmd.Parameters.Add("@BLNDECLARATION4", SqlDbType.Bit).Value = vdrP46Declaration.BLNDECLARATION4;
                }

                // A missing previous-year link is bound as 0.
                if (vdrP46Declaration.IsNull("lngFKP46DeclarationPreviousYear")) {
                    rcmd.Parameters.Add("@lngFKP46DeclarationPreviousYear", SqlDbType.Int).Value = 0;
                } else {
                    rcmd.Parameters.Add("@lngFKP46DeclarationPreviousYear", SqlDbType.Int).Value = vdrP46Declaration.lngFKP46DeclarationPreviousYear;
                }
            } catch (SqlException e) {
                blnReturn = false;
                throw e;
            } catch (Exception e) {
                blnReturn = false;
                throw e;
            }
            // Every failure rethrows before this line, so the value returned here is always true.
            return blnReturn;
        }

        #endregion

        #region SetParameter obj

        /// <summary>
        /// Binds the same thirteen-or-twelve parameters from a list object, in the same order as
        /// the row overload.
        /// </summary>
        public bool SetParameter(ref SqlCommand rcmd, Lists.Table.P46Declaration vobjP46Declaration, clsEnum.enmSQLOperation venmSQLOperation) {
            bool blnReturn = true;
            try {
                // The key is added only for Update, as in the row overload.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update) {
                    rcmd.Parameters.Add("@lngPK", SqlDbType.Int).Value = vobjP46Declaration.lngPKP46Declaration;
                }

                // Both branches bind the property itself, so a null employee link is passed
                // through unchanged rather than turned into 0.
                if (vobjP46Declaration.lngFKEmployee == null) {
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vobjP46Declaration.lngFKEmployee;
                } else {
                    rcmd.Parameters.Add("@lngFKEmployee", SqlDbType.Int).Value = vobjP46Declaration.lngFKEmployee;
                }

                // The flag properties are bound as they stand in either branch, with no false
                // fallback.
                if (vobjP46Declaration.blnDeclaration1 == null) {
                    rcmd.Parameters.Add("@blnDeclaration1", SqlDbType.Bit).Value = vobjP46Declaration.blnDeclaration1;
                } else {
                    rcmd.Parameters.Add("@blnDeclaration1", SqlDbType.Bit).Value = vobjP46Declaration.blnDeclaration1;
                }

                if (vobjP46Declaration.blnDeclaration2 == null) {
                    rcmd.Parameters.Add("@blnDeclaration2", SqlDbType.Bit).Value = vobjP46Declaration.blnDeclaration2;
                } else {
                    rcmd.Parameters.Add("@blnDeclaration2", SqlDbType.Bit).Value = vobjP46Declaration.blnDeclaration2;
                }

                if (vobjP46Declaration.blnDeclaration3 == null) {
                    rcmd.Parameters.Add("@blnDeclaration3", SqlDbType.Bit).Value = vobjP46Declaration.blnDeclaration3;
                } else {
                    rcmd.Parameters.Add("@blnDeclaration3", SqlDbType.Bit).Value = vobjP46Declaration.blnDeclaration3;
                }

                // The class value is passed through unchanged whether null or not.
                if (vobjP46Declaration.lngP46Class == null) {
                    rcmd.Parameters.Add("@lngP46Class", SqlDbType.Int).Value = vobjP46Declaration.lngP46Class;
                } else {
                    rcmd.Parameters.Add("@lngP46Class", SqlDbType.Int).Value = vobjP46Declaration.lngP46Class;
                }

                // Strings are the only fields with a fallback here: a null correlation ID becomes
                // "".
                if (vobjP46Declaration.strP46CorrelationID == null) {
                    rcmd.Parameters.Add("@strP46CorrelationID", SqlDbType.NVarChar).Value = "";
                } else {
                    rcmd.Parameters.Add("@strP46CorrelationID", SqlDbType.NVarChar).Value = vobjP46Declaration.strP46CorrelationID;
                }

                // A null status becomes "".
                if (vobjP46Declaration.strP46Status == null) {
                    rcmd.Parameters.Add("@strP46Status", SqlDbType.NVarChar).Value = "";
                } else {
                    rcmd.Parameters.Add("@strP46Status", SqlDbType.NVarChar).Value = vobjP46Declaration.strP46Status;
                }

                // The printed flag is bound as it stands.
                if (vobjP46Declaration.blnPrinted == null) {
                    rcmd.Parameters.Add("@blnPrinted", SqlDbType.Bit).Value = vobjP46Declaration.blnPrinted;
                } else {
                    rcmd.Parameters.Add("@blnPrinted", SqlDbType.Bit).Value = vobjP46Declaration.blnPrinted;
                }

                // A null error text becomes "", matching the row overload.
                if (vobjP46Declaration.strP46Error == null) {
                    rcmd.Parameters.Add("@strP46Error", SqlDbType.NVarChar).Value = "";
                } else {
                    rcmd.Parameters.Add("@strP46Error", SqlDbType.NVarChar).Value = vobjP46Declaration.strP46Error;
                }

                // This flag and BLNDECLARATION4 below are passed through unchanged in both
                // branches.
                if (vobjP46Declaration.blnSLoan == null) {
                    rcmd.Parameters.Add("@blnSLoan", SqlDbType.Bit).Value = vobjP46Declaration.blnSLoan;
                } else {
                    rcmd.Parameters.Add("@blnSLoan", SqlDbType.Bit).Value = vobjP46Declaration.blnSLoan;
                }

                if (vobjP46Declaration.BLNDECLARATION4 == null) {
                    rcmd.Parameters.Add("@BLNDECLARATION4", SqlDbType.Bit).Value = vobjP46Declaration.BLNDECLARATION4;
                } else {
                    rcmd.Parameters.Add("@BLNDECLARATION4", SqlDbType.Bit).Value = vobjP46Declaration.BLNDECLARATION4;
                }

                // The previous-year link is bound as it stands, null included.
                if (vobjP46Declaration.lngFKP46DeclarationPreviousYear == null) {
                    rcmd.Parameters.Add("@lngFKP46DeclarationPreviousYear", SqlDbType.Int).Value = vobjP46Declaration.lngFKP46DeclarationPreviousYear;
                } else {
                    rcmd.Parameters.Add("@lngFKP46DeclarationPreviousYear", SqlDbType.Int).Value = vobjP46Declaration.lngFKP46DeclarationPreviousYear;
                }
            } catch (SqlException e) {
                blnReturn = false;
                throw e;
            } catch (Exception e) {
                blnReturn = false;
                throw e;
            }
            // Reached only if every Add succeeded, so the result is true.
            return blnReturn;
        }

        #endregion
    }
}
