/*
 * Copies one LUBenefitInKind record into the parameter collection of a SqlCommand that the caller
 * then runs as an insert or update. Two SetParameter overloads do the same work. One reads a typed
 * dataset row and the other reads a LUBenefitInKind list object. Each adds @lngPK first, but only
 * for an Update, and then the same five column parameters in the same order. Missing values are
 * not sent as database nulls: null integers become 0 and null strings become an empty string.
 * Nothing here opens a connection or executes SQL; the caller owns the command.
 */
using System;

namespace IXVENOR
{
    /// <summary>
    /// Summary description for parameters.
    /// </summary>
    class clsDALLUBenefitInKindParameter
    {
        #region Other Methods
        /// <summary>
        /// Appends parameters to the caller's command, which is changed in place and not replaced.
        /// An Insert ends with five parameters and an Update with six. Nothing is cleared first, so
        /// calling this twice on one command adds a second set with the same names.
        /// </summary>
        public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd,
            IXVENOR.Datasets.Standard.dstLUBenefitInKind.tblLUBenefitInKindRow vdrLUBenefitInKind, 
            clsEnum.enmSQLOperation venmSQLOperation)
        {

            // Stays true on every normal exit; a failure leaves the method as a rethrown exception
            // instead of a false result.
            bool vblnRetval = true;

            try
            {
                

                // Only Update supplies the key. Any other operation value skips @lngPK, so this
                // method gives the statement no key.
                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK",System.Data.SqlDbType.Int).Value = vdrLUBenefitInKind.lngPKLUBenefitInKind;
                }

                // IsNull is tested before each property read because a generated typed-row getter
                // throws when the column holds DBNull. A null type is sent as 0, so the statement
                // sees the same value for a missing type and a type of 0.
                if ( vdrLUBenefitInKind.IsNull("lngenmBenefitInKindType")) {
                    rcmd.Parameters.Add("@lngenmBenefitInKindType",System.Data.SqlDbType.Int).Value  = 0  ;
                } else {
                    rcmd.Parameters.Add("@lngenmBenefitInKindType",System.Data.SqlDbType.Int).Value  = vdrLUBenefitInKind.lngenmBenefitInKindType  ;
                }
                // A null description becomes an empty string rather than DBNull; both value
                // descriptions below follow the same rule.
                if ( vdrLUBenefitInKind.IsNull("strBenefitInKindTypeDescription")) {
                    rcmd.Parameters.Add("@strBenefitInKindTypeDescription",System.Data.SqlDbType.NVarChar).Value  = ""  ;
                } else {
                    rcmd.Parameters.Add("@strBenefitInKindTypeDescription",System.Data.SqlDbType.NVarChar).Value  = vdrLUBenefitInKind.strBenefitInKindTypeDescription  ;
                }
                if ( vdrLUBenefitInKind.IsNull("strValue1Description")) {
                    rcmd.Parameters.Add("@strValue1Description",System.Data.SqlDbType.NVarChar).Value  = ""  ;
                } else {
                    rcmd.Parameters.Add("@strValue1Description",System.Data.SqlDbType.NVarChar).Value  = vdrLUBenefitInKind.strValue1Description  ;
                }
                if ( vdrLUBenefitInKind.IsNull("strValue2Description")) {
                    rcmd.Parameters.Add("@strValue2Description",System.Data.SqlDbType.NVarChar).Value  = ""  ;
                } else {
                    rcmd.Parameters.Add("@strValue2Description",System.Data.SqlDbType.NVarChar).Value  = vdrLUBenefitInKind.strValue2Description  ;
                }
                // Worked case: a row whose previous-year column is DBNull sends
                // @lngFKLUBenefitInKindPreviousYear = 0, while a row holding 17 sends 17.
                if ( vdrLUBenefitInKind.IsNull("lngFKLUBenefitInKindPreviousYear")) {
                    rcmd.Parameters.Add("@lngFKLUBenefitInKindPreviousYear",System.Data.SqlDbType.Int).Value  = 0  ;
                } else {
                    rcmd.Parameters.Add("@lngFKLUBenefitInKindPreviousYear",System.Data.SqlDbType.Int).Value  = vdrLUBenefitInKind.lngFKLUBenefitInKindPreviousYear  ;
                }


            }
            catch (System.Data.SqlClient.SqlException Sqlex)
            {
                vblnRetval = false;
                // Rethrows to the caller; the general catch below behaves the same way for other
                // exception types.
                throw Sqlex;
            }
            catch (Exception Ex)
            {
                vblnRetval = false;
                throw Ex;
            }

            return vblnRetval;
        }


        /// <summary>
        /// Same mapping as the row overload, but it reads a LUBenefitInKind object, where an absent
        /// value is a C# null instead of DBNull. Parameter names, SqlDbTypes and order match, so
        /// both overloads build the same parameter list for the same data.
        /// </summary>
        public bool SetParameter(ref System.Data.SqlClient.SqlCommand rcmd,
            IXVENOR.Lists.Table.LUBenefitInKind vobjLUBenefitInKind,
            clsEnum.enmSQLOperation venmSQLOperation)
        {

            bool vblnRetval = true;

            try
            {
                

                if (venmSQLOperation == clsEnum.enmSQLOperation.Update)
                {
                    rcmd.Parameters.Add("@lngPK", System.Data.SqlDbType.Int).Value = vobjLUBenefitInKind.lngPKLUBenefitInKind;
                }

                // A null member is still sent as 0, matching the DBNull handling of the row
                // overload.
                if (vobjLUBenefitInKind.lngenmBenefitInKindType == null)
                {
                    rcmd.Parameters.Add("@lngenmBenefitInKindType", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngenmBenefitInKindType", System.Data.SqlDbType.Int).Value = vobjLUBenefitInKind.lngenmBenefitInKindType;
                }
                if (vobjLUBenefitInKind.strBenefitInKindTypeDescription == null)
                {
                    rcmd.Parameters.Add("@strBenefitInKindTypeDescription", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strBenefitInKindTypeDescription", System.Data.SqlDbType.NVarChar).Value = vobjLUBenefitInKind.strBenefitInKindTypeDescription;
                }
                if (vobjLUBenefitInKind.strValue1Description == null)
                {
                    rcmd.Parameters.Add("@strValue1Description", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strValue1Description", System.Data.SqlDbType.NVarChar).Value = vobjLUBenefitInKind.strValue1Description;
                }
                if (vobjLUBenefitInKind.strValue2Description == null)
                {
                    rcmd.Parameters.Add("@strValue2Description", System.Data.SqlDbType.NVarChar).Value = "";
                }
                else
                {
                    rcmd.Parameters.Add("@strValue2Description", System.Data.SqlDbType.NVarChar).Value = vobjLUBenefitInKind.strValue2Description;
                }
                if (vobjLUBenefitInKind.lngFKLUBenefitInKindPreviousYear == null)
                {
                    rcmd.Parameters.Add("@lngFKLUBenefitInKindPreviousYear", System.Data.SqlDbType.Int).Value = 0;
                }
                else
                {
                    rcmd.Parameters.Add("@lngFKLUBenefitInKindPreviousYear", System.Data.SqlDbType.Int).Value = vobjLUBenefitInKind.lngFKLUBenefitInKindPreviousYear;
                }


            }
            catch (System.Data.SqlClient.SqlException Sqlex)
            {
                vblnRetval = false;
                throw Sqlex;
            }
            catch (Exception Ex)
            {
                vblnRetval = false;
                throw Ex;
            }

            // Reached only when every Add succeeded, so the value here is true.
            return vblnRetval;
        }
        #endregion
    }
}
